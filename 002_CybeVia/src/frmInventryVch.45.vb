' Fills in a newly chosen item on the current row of the voucher grid and records it as one row in
' the tran2 table. First the item name typed in ListMasters goes into the row. Then a price list
' index is settled, taken from the item's own default list or the voucher's list. That happens
' through the frmVchMultiPriceLst dialog when the price-name column is hidden, or directly when it
' is shown. Next the item is loaded from NewMasterService with arguments chosen by voucher type
' and, for some types, by the mode text. Last, the loaded code and names are written to tran2
' through an SQL insert built from column/value pairs.
Imports System.Data.SqlClient
Imports BarcodeLib.Barcode
Imports CybeVia.NewGlobalConstant
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "WB Item C# "
    ''' <summary>
    ''' Runs after an item name has been picked in ListMasters. Every row access goes through
    ''' KpGridW1.Grid.CurrentRow, so calling it with no current row makes the first CurrentRow.Index
    ''' access throw. The masters variable ends up holding whichever load branch below ran last, and
    ''' its MasterCode, Name, UnderGrpName and MatCentreName feed the tran2 insert at the end.
    ''' </summary>
    Private Sub cvsetNewItem()
        Dim masters As NewMasterService.udtMasterItem
        Dim i As Integer
        Dim SpData(0 To 4) As String
        Dim LocalMessages(0 To 4) As String
        '******************Initialize

        KpGridW1.Grid.ClearSelection()
        ' Stores the chosen name in the alias cell and seeds the price list cell with the
        ' voucher-level list, so the row has a price list index even when none of the multi-price
        ' branches below change it.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value = ListMasters.TextBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
        ' Sale-side voucher types. A type that appears both here and in the ElseIf list below,
        ' such as 40, 41, 5 or 31, is always handled by this branch because the If is tested
        ' first.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 26 Or InventryVchtype = 26 _
            Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' The dialog or default selection is only used when sale multi-price lists are enabled
            ' and option 1 is set; otherwise the row keeps the voucher-level index written above.
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True And ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 Then
                ' A first, light load of the item (third argument False, type 9) whose only use
                ' here is to read whether the item has its own default sale price list; the full
                ' load with party and date happens further down.
                masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, False, 0, 9)
                If masters.EnableDefaultSaleMultiPriceList = True Then
                    ' Hidden price-name column: the user picks from the dialog, which opens on the
                    ' item's default list. Visible column: the default is applied without a dialog
                    ' and can be changed later in the grid.
                    If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                        frmVchMultiPriceLst.ItemMultiPriceLst = masters.DefaultSaleMultiPriceList
                        frmVchMultiPriceLst.SalePurType = 9 : frmVchMultiPriceLst.ShowDialog(Me)
                        ' The dialog's selected index must be read before the Dispose below. The
                        ' same index is copied into this form's own txtFindIDPostion list so that
                        ' its Text yields the matching list name; that list must hold the names in
                        ' the same order, and an index past its end makes the SelectedIndex
                        ' assignment throw.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        frmVchMultiPriceLst.Dispose()
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                        ' Setting SelectedIndex and then reading Text acts as an index-to-name
                        ' lookup; for example a default list of 2 selects the third entry, and
                        ' that entry's text becomes the price name in the row.
                        txtFindIDPostion.ListBox1.SelectedIndex = masters.DefaultSaleMultiPriceList
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = masters.DefaultSaleMultiPriceList
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                Else
                    If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                        ' The item has no default of its own, so the dialog opens on the
                        ' voucher-level list instead.
                        frmVchMultiPriceLst.ItemMultiPriceLst = vchData.ItemMultiPriceLst
                        frmVchMultiPriceLst.SalePurType = 9 : frmVchMultiPriceLst.ShowDialog(Me)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        frmVchMultiPriceLst.Dispose()
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                        ' Same lookup as above, driven by the voucher-level index instead of the
                        ' item's default.
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.ItemMultiPriceLst
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If
            End If

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 _
            Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 27 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-side counterpart of the block above, using the purchase multi-price
            ' settings, the item's default purchase list and SalePurType 2 instead of 9.
            If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True And ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then
                masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, 0, 0, 9)
                If masters.EnableDefaultPurchaseMultiPriceList = True Then
                    If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                        ' Only this purchase default path clears tmptestEnter_ProcessComplete
                        ' before opening the dialog; the other three dialog paths leave it
                        ' unchanged.
                        tmptestEnter_ProcessComplete = False
                        frmVchMultiPriceLst.ItemMultiPriceLst = masters.DefaultPurchaseMultiPriceList
                        frmVchMultiPriceLst.SalePurType = 2 : frmVchMultiPriceLst.ShowDialog(Me)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        frmVchMultiPriceLst.Dispose()
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                        txtFindIDPostion.ListBox1.SelectedIndex = masters.DefaultPurchaseMultiPriceList
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = masters.DefaultPurchaseMultiPriceList
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                Else
                    If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                        frmVchMultiPriceLst.ItemMultiPriceLst = vchData.ItemMultiPriceLst
                        frmVchMultiPriceLst.SalePurType = 2 : frmVchMultiPriceLst.ShowDialog(Me)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        frmVchMultiPriceLst.Dispose()
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.ItemMultiPriceLst
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If
            End If

        End If
        ' When the last purchase price is not to be picked, PurVchCode is zeroed, so the full
        ' loads below receive 0 as the purchase voucher code whenever PickLastPurPrice is False.
        If MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice = False Then
            MasterStuctures.udtPurchaseVch_Det.PurVchCode = 0
        End If
        ' Full item load with party, voucher type, date and the price list index now in the row.
        ' Sale types pass the sale multi-price flag; the purchase types in the next branch pass
        ' the purchase flag.
        If InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 10 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 13 Or InventryVchtype = 27 Then
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        End If
        ' Types 5, 31, 8 and 6 are loaded again with the material centre added, replacing the
        ' result from the branch above. For 5 and 31 the earlier call passed the sale flag and
        ' this one passes the purchase flag.
        If InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Or InventryVchtype = 6 Then
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent)
        End If
        ' For types 11, 4 and 39 the mode text picks the load. Returnable, non-returnable and
        ' job-work modes add the material centre; 11 passes the sale flag, 4 and 39 the purchase
        ' flag. The mode strings are compared exactly, including case and spacing.
        If ((InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "RGP - Returnable Goods" Or txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Or txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received after Job Work")) Then
            If InventryVchtype = 11 Then
                masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent)
            ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Then
                masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent)
            End If
        ElseIf ((InventryVchtype = 11) And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan")) Then
            ' Sales challan modes pass voucher type 9 with the sale flag in place of the voucher's
            ' own type.
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, 9, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf ((InventryVchtype = 11) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan")) Then
            ' Purchase challan modes pass voucher type 2 with the purchase flag in place of the
            ' voucher's own type.
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, 2, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf ((InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan")) Then
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, 2, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf ((InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan")) Then
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, 9, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf InventryVchtype = 11 Then
            ' Any other mode falls back to the voucher's own type; 11 passes the sale flag.
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Then
            ' 4 and 39 in any other mode pass the purchase flag with the voucher's own type.
            masters = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice)
        End If
        ' If the voucher type matched none of the load branches above, masters is never assigned
        ' in this method. Its unset fields are then what get stored here and inserted below.
        tmpItem_Code = masters.MasterCode
        ' Lets pending window messages run before the insert, after the dialog may have been shown
        ' and disposed.
        System.Windows.Forms.Application.DoEvents()

        '****************************************************End Item Selections
        Dim Galaxy_list As New List(Of Galaxy)
        Dim count As Integer
        Dim Str_query As String
        Str_query = ""
        ' Each Galaxy pairs a tran2 column name with a value. Values are pasted into the statement
        ' exactly as given, so any formatting a value needs for SQL has to be done when it is
        ' added here.
        Galaxy_list.Add(New Galaxy("FormID", KP_StringValue(FormID)))

        ' SrNo is always inserted as 0 by this method.
        Galaxy_list.Add(New Galaxy("SrNo", KP_LongValue(0)))
        Galaxy_list.Add(New Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        ' TranType and ItemCode are added directly without a KP_ helper, unlike the other values.
        Galaxy_list.Add(New Galaxy("TranType", InventryVchtype))
        Galaxy_list.Add(New Galaxy("ItemCode", masters.MasterCode))
        ' Dates are formatted as two-digit day, abbreviated month name and four-digit year,
        ' wrapped in # signs. The month abbreviation comes from the current culture, so the text
        ' can change with regional settings.
        Galaxy_list.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        Galaxy_list.Add(New Galaxy("VchDualDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        Galaxy_list.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        Galaxy_list.Add(New Galaxy("ItemName", KP_StringValue(masters.Name)))
        Galaxy_list.Add(New Galaxy("ItemGrpName", KP_StringValue(masters.UnderGrpName)))
        Galaxy_list.Add(New Galaxy("MCName", KP_StringValue(masters.MatCentreName)))


        Str_query = ""
        Str_query = Str_query & "Insert into  tran2 ("
        ' Builds the column list and then, in the same order, the value list. Both loops walk
        ' Galaxy_list by index, so column i always lines up with value i. With two pairs, FormID
        ' and SrNo, the text becomes "Insert into  tran2 (FormID,SrNo) values (v1,v2 )".
        For i = 0 To Galaxy_list.Count - 1
            If i > 0 Then Str_query = Str_query & ","
            Str_query = Str_query & Galaxy_list(i).ColumnName
        Next
        Str_query = Str_query & ") values ("
        i = 0
        For i = 0 To Galaxy_list.Count - 1
            If i > 0 Then Str_query = Str_query & ","
            Str_query = Str_query & Galaxy_list(i).ColumnValue
        Next
        Str_query = Str_query & " )"


        ' Runs the assembled statement through the shared query helper with 1 as its second
        ' argument. The grid row was already filled above, so if this call fails the row keeps its
        ' new item while tran2 gets no record.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Str_query, 1)
    End Sub



#End Region

End Class
