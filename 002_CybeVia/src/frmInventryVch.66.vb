' Runs when Enter is pressed on an item-name cell of the voucher grid that already holds an item.
' It reloads that item's master record, refreshes the stock label and item pictures, and then
' steps the row through a fixed series of modal dialogs chosen by voucher type and series
' settings: price list, last transactions, item group, MRP, posting account, multi-line add
' fields, descriptions and MC. Most dialogs exchange data through form-level fields such as
' tmpItemMRP, tmpItemPostAccCode, tmpItemMCCode, udtAddFieldMultiple_Details and tmpUdtVchInfo,
' which are filled before the dialog opens and read after it closes. Totals returned by the
' dialogs are written into the grid column that a configuration string names, and are then pushed
' through GridCellEditCalculate and GridEditCalculate so that dependent cells are recomputed.
' Every normal exit clears WaitAsyncEnterResponse.
Imports GALRAZO
Imports CybeVia.GlobalConstant

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs tmpC1 to hold the column being entered and needs the grid to have a current row,
    ''' because CurrentRow.Index is read with no Nothing check. The work happens in one long pass in
    ''' a fixed order. Steps that open a dialog block here until the user closes it, so a later step
    ''' always sees the values an earlier dialog left in the shared fields. When Enter was not on a
    ''' filled item-name cell, the method only resets the completion flags.
    ''' </summary>
    Private Sub GridColEnter_Item_WithoutEdit_Async()

        ' The row index is captured once, and most later reads and writes use tmpR1. Some
        ' statements further down read KpGridW1.Grid.CurrentRow.Index again instead. Both refer to
        ' the same row as long as the current row does not move while the dialogs are open.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index

        ' Cleared at the start. It is set back to True only after the posting-account dialog
        ' further down, so on every other path this method leaves it False.
        EnterkeyForDllProcess = False
        ' Lets pending window messages, such as repaints and queued input, run before the item is
        ' loaded. Those handlers may run code elsewhere on the form, which is why tmpR1 was read
        ' first.
        Application.DoEvents()
        ' Len returns 0 for both an empty string and a cell value of Nothing, so a blank item cell
        ' falls to the Else branch at the end, which only resets the completion flags. The whole
        ' item sequence runs only for the item-name column.
        If tmpC1 = GrdTag_ItmName And Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value) > 0 Then
            ' The item code comes from the voucher's own row data (vchData.GridInfo), not from the
            ' text in the grid cell. This row's GridInfo entry therefore has to be filled in
            ' before Enter reaches this point.
            Dim tempItemCode As Long = vchData.GridInfo(tmpR1).ItemCode
            Dim tmpstkBalance As MasterService.udtStkBalance


            Dim itm As NewMasterService.udtMasterItem
            ' Loads the full item master for this voucher context: party, voucher type and date
            ' are passed, along with fixed flag and numeric arguments. Every later check on the
            ' item's settings reads fields of itm, such as MasterCode, MRPWise, PickItemInfo,
            ' SpcSalesAcc, DefUnitSale and DefUnitPur.
            itm = NewMasterService.LoadItemInfo_Vch(tempItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            Application.DoEvents()


            ' Chooses how the stock balance is requested. Types 31, 40, 41 and 5 pass True plus a
            ' party code. Every type other than 8 and 6 passes False and 0. Types 8 and 6 take the
            ' last branch. In each branch, whether txtMatCent's text box is visible decides
            ' whether the MatCent value comes from the voucher header or from this row.
            If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                If txtMatCent.TextBox1.Visible = True Then
                    ' The header text box is visible, so the voucher-level MatCent and party apply
                    ' to every row.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
                Else
                    ' The header box is hidden, so each row carries its own MatCentCode and
                    ' PartyCode in GridInfo, and those are passed instead.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, True, vchData.GridInfo(tmpR1).PartyCode)
                End If

            ElseIf Not (InventryVchtype = 8 Or InventryVchtype = 6) Then
                If txtMatCent.TextBox1.Visible = True Then
                    ' Same lookup without a party: the flag argument is False and the party
                    ' argument is 0, with the header MatCent value used.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    ' Header box hidden, so the row's own MatCentCode is used for the balance.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If

            Else
                If txtMatCent.TextBox1.Visible = True Then
                    ' For types 8 and 6 with the header box visible, vchData.Party is what gets
                    ' passed in the MatCent position of GetStk_Balance, not vchData.MatCent.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    ' Header box hidden, so the row's MatCentCode is used exactly as in the other
                    ' branches.
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
            End If
            ' The MRP text is appended only when MRP-wise details are enabled globally and the
            ' item itself is MRP-wise. GetGridMRP receives the row number counted from 1, so row
            ' index 0 passes 1.
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And itm.MRPWise = True Then
                lblStk.Text = tmpstkBalance.StkBalanceString & "  " & GetGridMRP(tmpR1 + 1)
            Else
                ' Without MRP details the label shows only the balance string followed by two
                ' spaces, keeping the same trailing spacing as the MRP form.
                lblStk.Text = tmpstkBalance.StkBalanceString & "  "
            End If
            Application.DoEvents()

            ' Focus goes back to the grid before any dialog opens, so that after each modal dialog
            ' closes, focus returns to the grid rather than to another control.
            KpGridW1.Focus()
            Application.DoEvents()
            ' Pictures are refreshed only when ItemImage is enabled. Both ItemImage and
            ' PictureBox1 always receive the same picture, whether the item's own image or the
            ' NoImage resource.
            If ItemImage.Enabled = True Then
                ' An item with an empty name cannot form a file name, so the placeholder is shown
                ' without touching the disk.
                If itm.Name = "" Then
                    ItemImage.Image = My.Resources.NoImage
                    PictureBox1.Image = My.Resources.NoImage
                Else
                    ' The picture path is the configured ImgItmFolder, a backslash, the item name
                    ' and ".jpg". For folder F and item name N that gives F\N.jpg. The same path
                    ' is loaded twice, once for each picture box, and it is also stored as each
                    ' box's ImageLocation.
                    Try
                        ItemImage.Image = Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & itm.Name & ".jpg")
                        ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & itm.Name & ".jpg"
                        PictureBox1.Image = Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & itm.Name & ".jpg")
                        PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & itm.Name & ".jpg"

                    Catch ex As Exception
                        ' Any failure while loading the file, such as a missing file, a bad path
                        ' character in the item name or an unreadable image, lands here and shows
                        ' the placeholder in both boxes, so the Enter sequence carries on.
                        ItemImage.Image = My.Resources.NoImage
                        PictureBox1.Image = My.Resources.NoImage
                    End Try
                End If
            End If

            ' Sale-side voucher types get the sale price-list picker. The purchase picker in the
            ' ElseIf below runs only when this type check fails. A shared type such as 40
            ' therefore never reaches the purchase branch, even when the sale settings below turn
            ' the picker off.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 _
            Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
            Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then


                ' The picker opens only when the multi-price-list mode is on, its option is 1, and
                ' the multi-price name column is hidden. If that column were visible, the user
                ' could choose the price list directly in the grid.
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList And _
                    GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 And _
                        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                    ' The dialog receives the row's current price-list value, so it can start from
                    ' the list already chosen for this row.
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    frmVchMultiPriceLst.SalePurType = 9
                    ' Modal with this form as owner. The statements below run only after the user
                    ' has closed the list.
                    frmVchMultiPriceLst.ShowDialog(Me)
                    'Return MultiPriceListNo of selected MultiPrice
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    ' This form's own ListBox1 is set to the same index first, so that its Text,
                    ' read on the next line, gives the name that belongs to that index.
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    ' Runs after both the index cell and the name cell hold the new choice, so the
                    ' price category change works from the updated row.
                    changeItemPriceCategory()
                    frmVchMultiPriceLst.Dispose()
                End If
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 _
                Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                Or InventryVchtype = 5 Or InventryVchtype = 31 _
                Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 _
                Or InventryVchtype = 27 _
                Or InventryVchtype = 10 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then

                ' Reached by types 2, 32, 8, 6, 4, 39, 13 and 27, and by type 10 only when the
                ' multi-price name column is hidden. And binds tighter than Or in VB, so the
                ' visibility test in the condition above applies to type 10 alone. Inside, the
                ' purchase-side mode flags decide whether the picker opens.
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList And _
                    GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then
                    ' Marks the Enter sequence as not complete while the purchase picker is open.
                    ' Nothing later in this path sets it back to True.
                    tmptestEnter_ProcessComplete = False
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    ' Purchase price lists are requested with SalePurType 2; the sale branch above
                    ' uses 9. The index and name write-back after the dialog follows the same
                    ' order as the sale branch.
                    frmVchMultiPriceLst.SalePurType = 2
                    frmVchMultiPriceLst.ShowDialog(Me)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    changeItemPriceCategory()
                    frmVchMultiPriceLst.Dispose()

                End If
            End If


            ' After the price choice and only on type 9, a read-only list of earlier transactions
            ' for this item and party can be shown. It opens before quantity or MRP entry.
            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale = True And InventryVchtype = 9 Then

                frmTranList.tmpVchtype = 9
                ' The sale list and the purchase list both take their entry count from
                ' ShowLastSaleNumberLastVch. There is no separate purchase count setting.
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = itm.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                ' The dialog is modal. Its fields are set first because they are read once it
                ' opens, and Dispose afterwards means the next call starts from a fresh default
                ' instance.
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' The purchase counterpart, for type 2 only. It passes the same item and party codes
            ' and uses tmpVchtype 2.
            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase = True And InventryVchtype = 2 Then

                frmTranList.tmpVchtype = 2
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = itm.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' The group dialog appears only when the series asks for it and the group cell itself
            ' is hidden, so the user still sees the group value in some form.
            If VchSer.ShowItemGrp = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Visible = False Then
                frmVchItemGrp.Label1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value
                frmVchItemGrp.ShowDialog(Me)
                frmVchItemGrp.Dispose()
            End If

            ' An empty MRP cell gets the item master's MainMRPPrice before the MRP dialog reads
            ' it, so the dialog never starts from Nothing when the master has a value.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = itm.MainMRPPrice
            End If
            ' The MRP dialog opens when the series asks for MRP input and the MRP column is
            ' hidden. EnterKey_NotValid is False while it is open and True again after it closes.
            ' EnterKey_GridList is set True here and is not reset in this method.
            If VchSer.InputItmMRP = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Visible = False Then
                EnterKey_NotValid = False
                EnterKey_GridList = True
                ' tmpItemMRP is the exchange field for the dialog. It is filled from the cell
                ' before the dialog opens, and the cell is overwritten from it afterwards, so if
                ' the dialog leaves tmpItemMRP unchanged the cell keeps its value.
                tmpItemMRP = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value
                frmVchItemMrp.ItemSrno = tmpR1
                frmVchItemMrp.FormID = FormID
                frmVchItemMrp.ShowDialog(Me)
                frmVchItemMrp.Dispose()
                EnterKey_NotValid = True
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemMRP
            End If

            ' Notional percent and amount cells that were never filled get 0, so later arithmetic
            ' on this row never reads Nothing from them.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = 0
            End If
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = 0
            End If

            ' The posting-account dialog runs only when the item allows a special sales account
            ' (SpcSalesAccYesNo) and SpcSalesAcc itself is False.
            If (itm.SpcSalesAccYesNo = True) And (itm.SpcSalesAcc = False) Then
                EnterkeyForDllProcess = False
                EnterKey_NotValid = False
                ' The account name shown in the row is turned back into a code. The second
                ' argument selects the lookup as given. The same code is copied into
                ' tmpPostAcc_Code and tmpItemPostAccCode, which the dialog uses as its exchange
                ' fields.
                tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2)
                tmpPostAcc_Code = tmpItemPostAccCode
                frmVchItemAccPost.GridItemCode = itm.MasterCode
                ' While the dialog is open, EnterkeyForDllProcess and EnterKey_NotValid stay
                ' False. EnterKey_NotValid is not restored after this dialog.
                frmVchItemAccPost.ShowDialog(Me)
                frmVchItemAccPost.Dispose()
                ' The row shows the name for whatever code tmpItemPostAccCode holds once the
                ' dialog closes. If the dialog did not change it, the original account is simply
                ' written back.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = MasterCode2Name(tmpItemPostAccCode)
                tmpPostAcc_Code = tmpItemPostAccCode
                ' This is the only place in the method that sets EnterkeyForDllProcess back to
                ' True.
                EnterkeyForDllProcess = True
            End If


            ' The multi-line add-field dialog needs add fields enabled and multiline mode on with
            ' at least one field. When ShowInItmMaster is True, only items with PickItemInfo 2
            ' qualify. When it is False, any PickItemInfo value qualifies.
            If (itm.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) Or _
                (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
                ' Set False before the dialog and not set True again in this block.
                EnterKey_NotValid = False

                ' Title lines for PickItemInfo 0, 1 and 2. Any other value leaves whatever text
                ' the labels already had.
                If itm.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf itm.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf itm.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If

                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                ' tmpItemDesFld is filled from the description-field configuration
                ' (udtMasterConfigDesFld), not from the add-field one. tmpMaxDesChar takes the
                ' series' ItemDesFldChar limit.
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' Only PickItemInfo 2 sets tmpNotReure. For other values the dialog keeps whatever
                ' that field already held.
                If itm.PickItemInfo = 2 Then
                    frmAddFldMultiple.tmpNotReure = True
                End If
                ' The row's working copy is cleared first, so an entry from an earlier item in
                ' this row cannot remain if the voucher row has no stored entries.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing
                ' If the voucher row holds no array, the working copy stays Nothing and the dialog
                ' starts empty.
                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then
                    ' Copies the stored entries one by one into the working array, growing it with
                    ' ReDim Preserve on each pass. With three stored entries the array grows to
                    ' indices 0, 1 and 2 by the end of the loop. Only AddfldNumber1 to
                    ' AddfldNumber3 and CopyToResult are copied.
                    For tmpLoop3 As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop3)
                        udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop3).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop3).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop3).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop3).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop3).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop3).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop3).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop3).CopyToResult
                    Next
                End If
                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                ' The series code is passed in along with the row number set above. The dialog
                ' then edits udtAddFieldMultiple_Details(tmpR1) directly.
                frmAddFldMultiple.tmpSeries = tmpSeriescode

                frmAddFldMultiple.ShowDialog(Me)

                ' OKButtonClickYes is read before Dispose, because a default form instance reached
                ' after Dispose is a new form with default values. When the user cancels, the
                ' dialog is closed and nothing below runs, so the grid keeps its earlier values.
                If frmAddFldMultiple.OKButtonClickYes = False Then
                    frmAddFldMultiple.Dispose()

                Else
                    frmAddFldMultiple.Dispose()


                    ' On OK, the edited entries are first loaded into the grid row and then
                    ' recorded as changes by InsertGridAddFeildChanges. Both receive the same row,
                    ' and this order comes before any totals are written.
                    loadGridAddField(tmpR1, 0)

                    InsertGridAddFeildChanges(tmpR1)


                    ' Only item rows that pick from add fields (PickItemInfo 2) copy the dialog
                    ' totals into price or quantity columns. NoofAddFld 1, 2 and 3 each have their
                    ' own block. With more than three add fields, none of these blocks run.
                    If itm.PickItemInfo = 2 And (VchSer.udtMasterConfigAddFld.NoofAddFld = 1) Then


                        Dim tmpI As Integer = 0
                        ' ValueThrough names the grid column that receives the field's total,
                        ' TotalAdd1 for the first field. A string that matches none of the labels
                        ' below writes nothing. "Main Qty" fills both Qty, formatted by
                        ' KPCurrencyFormat with 2, and MainQty, formatted with the quantity
                        ' decimals.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        ' "Alt Qty" and "Sub Qty" each fill their own quantity column, using the
                        ' alt-unit and sub-unit decimal settings.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        ' "Item List Price" and "Main Price" both write the main-unit list price
                        ' column, ListPriceMU.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        ' "Net Price" fills both NetPriceMU and NetPriceAllUnit with the
                        ' configured item price decimals, but only NetPriceAllUnit is recalculated
                        ' further down.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        ' "Amount" and "Net Amount" both write NetAmt using the currency decimal
                        ' places, and both recalculate from NetAmt.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        ' After the value is in place, the cell calculation runs for the same
                        ' column, so dependent cells on the row are worked out from the new value.
                        ' "Main Qty" triggers two calculations, first Qty and then MainQty.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If


                    End If

                    ' With two add fields, field 0 feeds TotalAdd1 and field 1 feeds TotalAdd2.
                    ' For example, with field 0 as "Main Qty" holding 12.5 and field 1 as "Amount"
                    ' holding 250, Qty and MainQty get 12.5 and NetAmt gets 250.
                    If itm.PickItemInfo = 2 And (VchSer.udtMasterConfigAddFld.NoofAddFld = 2) Then


                        ' tmpI is never assigned here, so it keeps its default of 0 and the
                        ' AFields(tmpI) tests further down look at the first field.
                        Dim tmpI As Integer
                        ' The first field is written and recalculated completely before the second
                        ' field is handled. A calculation run for field 0 can therefore be
                        ' overwritten by field 1's value if both affect the same column.
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If


                        ' The second field writes TotalAdd2 through the same label-to-column
                        ' mapping as the first field.
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        ' Recalculates from whichever column the second field wrote, after that
                        ' value is in the grid.
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        ' AFields(tmpI) is AFields(0) here, so this pass runs the calculation for
                        ' the first field's target again, now after the second field's values are
                        ' in place.
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(tmpI).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                    End If
                    ' With three add fields, fields 0, 1 and 2 feed TotalAdd1, TotalAdd2 and
                    ' TotalAdd3 in that order. Each field is written and recalculated before the
                    ' next one, so the last field decides any column that two fields share.
                    If itm.PickItemInfo = 2 And (VchSer.udtMasterConfigAddFld.NoofAddFld = 3) Then


                        ' The first field's mapping matches the one- and two-field blocks: "Main
                        ' Qty" fills Qty and MainQty, "Net Price" fills both net price columns,
                        ' and the price labels fill the list price columns.
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If


                        ' The second field writes TotalAdd2 through the same mapping.
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        ' The third field writes TotalAdd3. It is handled last, so its value wins
                        ' in any column that an earlier field also wrote.
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                    End If
                    ' With a special formula configured, the dialog's TotalCopy result is written
                    ' to the column named by FormulaStringThrough. This happens whatever
                    ' PickItemInfo is, once the add-field dialog was confirmed.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        ' Here "Main Qty" formats Qty with the quantity decimals, while the
                        ' add-field blocks above pass Qty through KPCurrencyFormat with 2.
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        ' After the formula value is written, the sub-unit list price is worked
                        ' out again from the alt-unit price. ConFTypeSU is compared with unit-name
                        ' pairs built as "first/second" from the row's unit cells, so the
                        ' conversion text in the row has to match those names exactly.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                            ' When the conversion reads SubUnit/Unit, the price is ListPriceAU ×
                            ' AltQty ÷ SubQty. For example, 120 × 2 ÷ 24 = 10 before formatting.
                            ' CDbl makes this a Double division, so a SubQty of 0 gives infinity
                            ' or NaN instead of throwing.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' When the conversion reads AltUnit/SubUnit, the sub price is the alt
                            ' price times the factor. For example, 5 × 12 = 60.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' Unit/SubUnit uses the same quantity-ratio formula as SubUnit/Unit.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                        Else
                            ' Any other conversion text divides the alt price by the factor. For
                            ' example, 120 ÷ 12 = 10. A ConFSU of 0 gives a Double infinity.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        End If


                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' The row amount that remains is NetPriceAllUnit × Qty at currency
                        ' decimals. For example, 10.5 × 4 = 42 before formatting.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' AfterDiscount is reset to the main-unit list price, so any discount held
                        ' before the formula was applied is no longer in that cell.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value

                        ' The cell calculation for the formula's target column runs here, and the
                        ' matching GridEditCalculate pass follows in the block below.
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If
                    End If

                    ' A second pass over the same formula target calls GridEditCalculate. It runs
                    ' only after every GridCellEditCalculate call above has finished.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridEditCalculate(GrdTag_Qty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridEditCalculate(GrdTag_MainQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            GridEditCalculate(GrdTag_AltQty, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            GridEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            GridEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            GridEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            GridEditCalculate(GrdTag_NetAmt, 0, False)
                        End If
                    End If

                    ' When the dialog counted serial entries (TotalCountSrno above 0) for an item
                    ' with PickItemInfo 2 or 0, the count becomes the quantity named by
                    ' SetCountSrNo. A count of 0 leaves the quantities as they are.
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    ' Alt and sub quantities use their own decimal settings. "Main Qty" fills both
                    ' Qty and MainQty.
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    ' Cell-level calculation for the quantity column just filled from the count.
                    ' It comes before the GridEditCalculate pass below.
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    ' The grid-level calculation follows, using the same target and the same
                    ' conditions as the writes above.
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If (itm.PickItemInfo = 2 Or itm.PickItemInfo = 0) And (udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0) And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                End If

            End If
            ' ReDim without Preserve creates 21 fresh elements (0 to 20) each time an item is
            ' entered, whether or not the description dialog below opens.
            ReDim udtVchItemDesFld(20)

            ' The description dialog needs description fields configured and ItmDescription on.
            ' When ShowInItmMaster is True, only items with PickItemInfo 1 qualify. When it is
            ' False, any item qualifies.
            If (itm.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True) Or _
            (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then


                ' tmpUdtVchInfo(tmpR1) is the exchange record for frmVchItemDesc. It is filled
                ' from the voucher row before the dialog and copied back afterwards.
                tmpUdtVchInfo(tmpR1).AddFld = vchData.GridInfo(tmpR1).AddFld

                ' Desc1 to Desc20 go into ItemDesc(0) to ItemDesc(19), each at one less than its
                ' number, so Desc5 sits at ItemDesc(4).
                tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue = vchData.GridInfo(tmpR1).Desc1
                tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue = vchData.GridInfo(tmpR1).Desc2
                tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue = vchData.GridInfo(tmpR1).Desc3
                tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue = vchData.GridInfo(tmpR1).Desc4
                tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue = vchData.GridInfo(tmpR1).Desc5
                tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue = vchData.GridInfo(tmpR1).Desc6
                tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue = vchData.GridInfo(tmpR1).Desc7
                tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue = vchData.GridInfo(tmpR1).Desc8
                tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue = vchData.GridInfo(tmpR1).Desc9
                tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue = vchData.GridInfo(tmpR1).Desc10
                tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue = vchData.GridInfo(tmpR1).Desc11
                tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue = vchData.GridInfo(tmpR1).Desc12
                tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue = vchData.GridInfo(tmpR1).Desc13
                tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue = vchData.GridInfo(tmpR1).Desc14
                tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue = vchData.GridInfo(tmpR1).Desc15
                tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue = vchData.GridInfo(tmpR1).Desc16
                tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue = vchData.GridInfo(tmpR1).Desc17
                tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue = vchData.GridInfo(tmpR1).Desc18
                tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue = vchData.GridInfo(tmpR1).Desc19
                tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue = vchData.GridInfo(tmpR1).Desc20

                ' Like the other dialog paths, this one sets EnterKey_NotValid False before the
                ' dialog and does not restore it within the block.
                EnterKey_NotValid = False
                frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                frmVchItemDesc.tmpItemGridSrno = tmpR1
                frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' Only PickItemInfo 1 sets tmpNotReure on this dialog. The title lines below
                ' follow the same three texts used by the add-field dialog.
                If itm.PickItemInfo = 1 Then
                    frmVchItemDesc.tmpNotReure = True
                End If
                If itm.PickItemInfo = 0 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf itm.PickItemInfo = 1 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf itm.PickItemInfo = 2 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If
                ' The series settings object itself is handed to the dialog, so it reads the same
                ' field configuration used here.
                frmVchItemDesc.VchSer = VchSer

                frmVchItemDesc.ShowDialog(Me)
                ' Marks the Enter sequence as not complete once the description dialog has closed.
                ' It is still False when this method ends.
                tmptestEnter_ProcessComplete = False
                frmVchItemDesc.Dispose()

                ' The descriptions are copied back without checking how the dialog was closed. If
                ' the dialog left tmpUdtVchInfo untouched, the row simply gets its own values
                ' back.
                vchData.GridInfo(tmpR1).Desc1 = tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue
                vchData.GridInfo(tmpR1).Desc2 = tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue
                vchData.GridInfo(tmpR1).Desc3 = tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue
                vchData.GridInfo(tmpR1).Desc4 = tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue
                vchData.GridInfo(tmpR1).Desc5 = tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue
                vchData.GridInfo(tmpR1).Desc6 = tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue
                vchData.GridInfo(tmpR1).Desc7 = tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue
                vchData.GridInfo(tmpR1).Desc8 = tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue
                vchData.GridInfo(tmpR1).Desc9 = tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue
                vchData.GridInfo(tmpR1).Desc10 = tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue
                vchData.GridInfo(tmpR1).Desc11 = tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue
                vchData.GridInfo(tmpR1).Desc12 = tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue
                vchData.GridInfo(tmpR1).Desc13 = tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue
                vchData.GridInfo(tmpR1).Desc14 = tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue
                vchData.GridInfo(tmpR1).Desc15 = tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue
                vchData.GridInfo(tmpR1).Desc16 = tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue
                vchData.GridInfo(tmpR1).Desc17 = tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue
                vchData.GridInfo(tmpR1).Desc18 = tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue
                vchData.GridInfo(tmpR1).Desc19 = tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue
                vchData.GridInfo(tmpR1).Desc20 = tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue

                ' Applies the row settings after the new descriptions are stored in vchData, and
                ' before any formula totals from the dialog are written.
                UpdateRowSetting(tmpR1, 0, 0L)



                ' Only items that pick sizing from descriptions (PickItemInfo 1) use the dialog's
                ' three formula results: TotalCopy, TotalCopy2 and TotalCopy3. Each goes to the
                ' column named by its own FormulaStringThrough setting.
                If itm.PickItemInfo = 1 Then

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    ' "List Price" exists only for the first formula and fills ListPriceAllUnit
                    ' and RatePerUnit. The second and third formulas ignore that label.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    ' For each formula, the target cell is written first, then
                    ' GridCellEditCalculate runs, then GridEditCalculate. Formula 1 finishes all
                    ' three steps before formula 2 is written.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' Grid-level calculation for the first formula's target, after its cell-level
                    ' calculation.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then
                        GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then
                        GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then
                        GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then
                        GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then
                        GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then
                        GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' The second formula writes TotalCopy2. It runs after the first formula's
                    ' calculations, so it can replace values those calculations produced.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then
                        GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then
                        GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then
                        GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then
                        GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then
                        GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then
                        GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If


                    ' The third formula writes TotalCopy3 last, so its value wins when it targets
                    ' the same column as an earlier formula.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then
                        GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then
                        GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then
                        GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then
                        GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then
                        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then
                        GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then
                        GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then
                        GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    ' After all three formulas, the sub-unit price is derived from the alt price
                    ' with the same conversion rules used in the add-field formula path: quantity
                    ' ratio, multiply by ConFSU, or divide by ConFSU.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    End If
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' As in the add-field path, NetAmt ends as NetPriceAllUnit × Qty, and
                    ' AfterDiscount is reset to ListPriceMU.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value

                End If


            End If

            'Item Multi godown
            If InventryVchtype <> 5 And GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Visible = False Then
                ' The item-level MC dialog opens when multi-godown and item-level MC are both
                ' enabled, the MC column is hidden, and the voucher type is not 5.
                EnterKey_NotValid = False
                ' The row's MC name is turned into a code, and that code goes into both exchange
                ' fields before the dialog opens. The number passed selects the lookup as given.
                tmpItemMCCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value, 11)
                tmpMC_Code = tmpItemMCCode
                ' The dialog gets the item code, looked up from the name in the grid, and the
                ' current stock label text. The label therefore has to be refreshed before this
                ' point.
                frmVchItemMC.GridItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, 6, 0)
                frmVchItemMC.GridItemStockLabel = lblStk.Text
                frmVchItemMC.ShowDialog(Me)
                frmVchItemMC.Dispose()
                ' A code of 0 after the dialog is accepted only when the header MC box is visible
                ' or the row already shows an MC name. Otherwise the entry is rejected.
                If tmpItemMCCode = 0 Then

                    If txtMatCent.Visible = False And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = Nothing Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' The message shows the row counted from 1. For example, row index 2 is
                        ' reported as item S.No 3.
                        frmMsgOk.lblMsg.Text = "MC Name Not Valid in Item S.No " & tmpR1 + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' This exit skips the rest of the method, so Save, Quit and the form
                        ' itself are enabled again, and WaitAsyncEnterResponse is cleared here.
                        ' Focus goes back to the grid so the row can be corrected.
                        cmdSave.Enabled = True
                        cmdQuit.Enabled = True
                        WaitAsyncEnterResponse = False
                        KpGridW1.Focus()
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Because type 5 was excluded above, only 31, 40 and 41 take this branch. Types
                ' 31, 40 and 41 share the same steps as every other type except 8. Each branch
                ' writes the chosen MC to the row cell, to tmpMC_Code and to GridInfo, and then
                ' reads the stock balance again for that MC.
                If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then

                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    ' The header box gets the row's MC name, and the balance lookup turns that
                    ' text back into a code, so the header shows the MC of the row last entered.
                    txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                ElseIf Not (InventryVchtype = 8) Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    ' Type 8 keeps the chosen MC in txtMatCent2 instead of the main header box,
                    ' and reads the balance through that second box.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent2.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    tmpstkBalance = C_MS.GetStk_Balance(itm.MasterCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
                ' The stock label is rebuilt with the same MRP rule used at the start, now for the
                ' MC just chosen.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And itm.MRPWise = True Then
                    lblStk.Text = tmpstkBalance.StkBalanceString & "  " & GetGridMRP(tmpR1 + 1)
                Else
                    lblStk.Text = tmpstkBalance.StkBalanceString & "  "
                End If

                ItemLst(itm.MasterCode)
                ' The label is made visible only for stock-maintained items when the setting asks
                ' for it. Nothing here hides it again.
                If itm.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
                    lblStk.Visible = True
                End If

            End If
            ' Always true. It only groups the default-unit logic.
            If True Then
                ' Sale-side types apply the item's default sale unit only when the item was chosen
                ' from the master list (tmpEnterFromListMasters). A DefUnitSale of 0, 1 or 2
                ' selects the main, alt or sub unit, and any other value leaves Unit unchanged.
                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And tmpEnterFromListMasters = True Then
                    If itm.DefUnitSale = 0 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf itm.DefUnitSale = 1 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf itm.DefUnitSale = 2 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    End If
                    ' PerUnitSelection mirrors Unit on the current row, and the price branch below
                    ' compares the unit cells against it.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                    ' The net price is taken from the list price column of the selected unit, and
                    ' Qty is copied into that unit's own quantity column. If none of the three
                    ' unit names matches, neither cell changes.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ' The sub-unit quantity is formatted with KPQuantityFormat and the
                        ' sub-unit decimals, while the main and alt quantities above go through
                        ' KPCurrencyFormat with 2.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = _
                        KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' Discounts are worked out again after the unit change, and then the per-unit
                    ' selection handler runs for the current row. After that, execution continues
                    ' to the net-price fill and Update_GridValues.
                    CalculateDis(0, False)
                    EnterKeyGrdTag_PerUnitSelection(KpGridW1.Grid.CurrentRow.Index)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                   Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
                Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Then
                    ' When tmpEnterFromListMasters is True, the shared types 40, 41, 5 and 31 were
                    ' already taken by the sale branch. In practice, only the purchase-only types
                    ' set their default unit here, from DefUnitPur 0, 1 or 2.
                    If tmpEnterFromListMasters = True Then
                        If itm.DefUnitPur = 0 Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                        ElseIf itm.DefUnitPur = 1 Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                        ElseIf itm.DefUnitPur = 2 Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                        End If
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                        ' The purchase path jumps past the net-price fill and Update_GridValues,
                        ' but still reaches the line at the label that clears
                        ' WaitAsyncEnterResponse.
                        GoTo SkipGridUpdate
                    End If
                End If
            End If
            ' The per-unit net price is worked out only when it is still empty, so a price already
            ' set by a dialog or by the sale default-unit branch is kept. It comes from
            ' ListPriceMU and the conversion factors of the selected unit.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = Nothing Then
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' When the selected unit is the main unit, the main list price is used as it
                    ' is.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                    KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then

                    ' When ConFTypeAU reads "alt/main", ConFAU is taken as main units per alt unit
                    ' and divided out. Otherwise it is multiplied in. With ListPriceMU 50 and
                    ' ConFAU 10, that gives 5 in the first case and 500 in the second.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' For the sub unit, the result depends on which pair ConFTypeSU names. When it
                    ' reads "sub/main", the main price is divided by ConFSU. If ConFTypeSU matches
                    ' none of the four pairs tested, NetPriceAllUnit stays empty.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then

                        ' When the sub conversion is stated against the alt unit, the alt
                        ' conversion is checked as well. If ConFTypeAU also reads "alt/sub", only
                        ' ConFSU is applied.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then

                            ' This is a two-step conversion. The second step reads back the
                            ' formatted value that the first step stored, so any rounding
                            ' KPCurrencyFormat applies happens between the two steps.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' Main price ÷ ConFAU, then × ConFSU. For example, with 100 ÷ 3 stored
                            ' at two decimals as 33.33 and then × 2, the result is 66.66 instead
                            ' of 66.67.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                                KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        ' When ConFTypeSU reads "main/sub", ConFSU is applied to the main price
                        ' directly, without going through the alt unit.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                        KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then

                        ' When ConFTypeSU reads "sub/alt", the alt conversion is applied first and
                        ' ConFSU is then divided out. For example, 100 ÷ 10 then ÷ 2 gives 5.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' When ConFTypeAU matches neither pair, only ConFAU is applied, and
                            ' ConFSU is not used.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = _
                            KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If

                End If
            End If
            ' Finishes the row with the item-name column as the trigger. This runs on the sale
            ' path and whenever the purchase default-unit jump was not taken.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItmName, True, True, True, False)
SkipGridUpdate:
            ' Both the normal end of the item path and the purchase jump arrive here, so the wait
            ' flag is always cleared before the method returns.
            WaitAsyncEnterResponse = False

        Else
            ' Entry on a non-item column, or on an empty item cell, does none of the work above.
            ' It only marks the Enter step as complete and releases the wait flag.
            tmptestEnter_ProcessComplete = True
            tmptestEnter_ProcessComplete = True
            WaitAsyncEnterResponse = False
        End If
    End Sub

End Class
