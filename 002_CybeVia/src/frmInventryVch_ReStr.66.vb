' Processes the item-name cell of the current grid row. It resolves the item record and shows its
' stock balance, then runs a sequence of optional modal forms: multi-price list, transaction list,
' item group, MC, MRP, posting account, additional fields and item descriptions. Voucher type,
' series settings in VchSer or global configuration enable each form. Values pass to and from the
' forms through shared fields such as tmpItemMCCode, tmpItemMRP, tmpItemPostAccCode and
' tmpUdtVchInfo, which are seeded before ShowDialog and read back after it. Results land in the
' row's cells and in vchData.GridInfo, followed by GridCellEditCalculate, GridEditCalculate and a
' closing Update_GridValues.
Imports GALRAZO.NewMasterService

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the current grid row and on the column index already held in tmpC1; nothing happens
    ''' unless that column is the item-name column and the cell is non-empty. NewEntry gates only
    ''' the multi-price list forms; it is ByRef but is not assigned here. No return value is
    ''' assigned on any path, so the result is always Nothing and callers depend on the side effects
    ''' on the grid, vchData and the shared fields.
    ''' </summary>
    Private Function GridColEnter_Item_Task(Optional ByRef NewEntry As Boolean = False) As Object
        ' tmpR1 is not a local: it keeps pointing at this row after the method returns. Every cell
        ' write below uses it, while some recalculation calls read CurrentRow.Index again instead.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        ' Cleared on every call, including calls that leave straight through the Else branch at
        ' the end.
        GlobalConstant.EnterkeyForDllProcess = False
        ' And does not short-circuit, so the cell length is evaluated even when tmpC1 is another
        ' column. Len of an empty or Nothing cell is 0, so a blank item name goes to the Else
        ' branch, which marks tmptestEnter_ProcessComplete and returns.
        If tmpC1 = GrdTag_ItmName And Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value) > 0 Then
            Dim ItemR As udtMasterItem
            ' An item picked from the master list (ItmFromListMasters with a non-empty Name) is
            ' used as it is. Otherwise the item is reloaded by the row's stored ItemCode. Len of a
            ' Nothing Name is 0, so an unset pick also falls through to the reload.
            If Len(ItmFromListMasters.Name) > 0 Then
                ItemR = ItmFromListMasters
            Else
                ' The reload passes the voucher's party, type and date along with the row's
                ' ItemCode and True. The record is therefore loaded in this voucher's context, not
                ' as the bare master entry.
                ItemR = LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate)
            End If
            Dim StockLabel As GALRAZO.MasterService.udtStkBalance
            ' Lets pending window messages run before the stock query. Any handler those messages
            ' trigger runs at this point, in the middle of this method.
            Application.DoEvents()

            ' Chooses the arguments for C_MS.GetStk_Balance. In each group, a visible header MC
            ' textbox means header-level values are used, and a hidden one means the row's own
            ' values in vchData.GridInfo(tmpR1). Types 31, 40, 41 and 5 also pass a party and True
            ' as the last argument; the other groups pass False and no party.
            If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                If txtMatCent.TextBox1.Visible Then
                    ' Header case for this group: header MC code plus header party.
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
                Else
                    ' Row case: the row's MatCentCode and the row's PartyCode, so different rows
                    ' of one voucher can query different MCs and parties.
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, True, vchData.GridInfo(tmpR1).PartyCode)
                End If
            ElseIf InventryVchtype = 8 Or InventryVchtype = 6 Then
                ' For types 8 and 6, the header case puts vchData.Party in the argument slot where
                ' the other groups pass an MC code.
                If txtMatCent.TextBox1.Visible Then
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False)
                Else
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False)
                End If
            ElseIf InventryVchtype <> 8 Then
                ' Types 8 and 6 have already been taken above, so this group covers every other
                ' type code not handled earlier.
                If txtMatCent.TextBox1.Visible Then
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False)
                Else
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False)
                End If
            Else
                If txtMatCent.TextBox1.Visible Then
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False)
                Else
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False)
                End If
            End If
            ' The MRP suffix needs both the global MRPWiseDetails switch and the item's MRPWise
            ' flag. GetGridMRP is given a 1-based row number: the third row, at index 2, passes 3.
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails And ItemR.MRPWise Then
                lblStk.Text = StockLabel.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
            Else
                lblStk.Text = StockLabel.StkBalanceString & "  "
            End If
            ' The label is only made visible here and never hidden. When the item does not
            ' maintain stock, the label keeps whatever visibility it already had.
            If ItemR.MaintainStk And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then
                lblStk.Visible = True
            End If
            ' A second DoEvents lets the updated label text be processed before the modal forms
            ' below open.
            Application.DoEvents()

            'item image viewing
            If ItemImage.Enabled = True And ItemImage.Enabled = False Then
                If ItemR.Name = "" Then
                    ItemImage.Image = My.Resources.NoImage
                    PictureBox1.Image = My.Resources.NoImage
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemR.Name & ".jpg")
                        ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemR.Name & ".jpg"
                        PictureBox1.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemR.Name & ".jpg")
                        PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemR.Name & ".jpg"
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.NoImage
                        PictureBox1.Image = My.Resources.NoImage
                    End Try
                End If
            End If
            ' Sale-side multi-price selection, only for a new entry. Types 40, 41, 5 and 31 appear
            ' both here and in the ElseIf list. With NewEntry True they always enter this branch,
            ' so if the sale settings inside are off, the purchase settings are not checked for
            ' them.
            If NewEntry And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) Then
                ' Requires the sale multi-price list setting, option 1, and a hidden multi-price
                ' name column. If that column is visible, no form opens on this path.
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 And Not (KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible) Then
                    ' The row's current price-list value is handed to the form before it opens.
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    ' SalePurType 9 is passed here; the purchase branch passes 2.
                    frmVchMultiPriceLst.SalePurType = 9
                    frmVchMultiPriceLst.ShowDialog(Me)
                    ' The form list's SelectedIndex becomes the row's stored price-list value. If
                    ' nothing is selected, ListBox.SelectedIndex is -1, and -1 is what gets
                    ' stored.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    ' This form's own txtFindIDPostion list is moved to the same index first. Its
                    ' Text, read on the next line, then is the chosen entry; swapping the two
                    ' lines would store the previously selected name.
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    ' Runs only after both the index cell and the name cell hold the new choice.
                    changeItemPriceCategory()
                    ' Dispose comes after every read from the form's controls.
                    frmVchMultiPriceLst.Dispose()
                End If
            ElseIf NewEntry And (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or (InventryVchtype = 10 And Not (KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible))) Then
                ' Unlike the sale branch, this settings check has no column-visibility test. For
                ' types other than 10, the form opens even while the name column is shown.
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then
                    ' Cleared only on this purchase path, before the form opens.
                    tmptestEnter_ProcessComplete = False
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    ' SalePurType 2 is passed where the sale branch passes 9; the rest of the
                    ' exchange is identical.
                    frmVchMultiPriceLst.SalePurType = 2
                    frmVchMultiPriceLst.ShowDialog(Me)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    changeItemPriceCategory()
                    frmVchMultiPriceLst.Dispose()
                End If
            End If
            ' For type 9 with the setting on, frmTranList receives the item code, the header
            ' party, type code 9 and the number of entries to show, then opens modally.
            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale And InventryVchtype = 9 Then
                frmTranList.tmpVchtype = 9
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = ItemR.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' Types 2 and 13 both hand type code 2 to frmTranList. The count comes from the same
            ' ShowLastSaleNumberLastVch setting used in the sale case.
            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase And (InventryVchtype = 2 Or InventryVchtype = 13) Then
                frmTranList.tmpVchtype = 2
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = ItemR.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' When item groups are on for the series but the group cell is hidden, the row's group
            ' value is put into frmVchItemGrp's label and that form opens.
            If VchSer.ShowItemGrp = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Visible = False Then
                frmVchItemGrp.Label1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value
                frmVchItemGrp.ShowDialog(Me)
                frmVchItemGrp.Dispose()
            End If
            ' Per-item MC selection, for every type except 5, when multi-godown and item-level MC
            ' are on and the MC cell is hidden. The chosen code comes back through tmpItemMCCode
            ' after the form closes.
            If InventryVchtype <> 5 And GlobalConstant.ConfInventoryVij.EnableMultiGodown And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Visible = False Then
                EnterKey_NotValid = False
                ' tmpItemMCCode starts as the code of the MC name already in the row (master kind
                ' 11), and tmpMC_Code mirrors it. If the form leaves tmpItemMCCode unchanged, the
                ' row keeps its MC.
                tmpItemMCCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value, 11)
                tmpMC_Code = tmpItemMCCode
                ' The item code is resolved from the row's item name through C_MS with master kind
                ' 6. The current stock label text is handed over as well.
                frmVchItemMC.GridItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, 6)
                frmVchItemMC.GridItemStockLabel = lblStk.Text
                frmVchItemMC.ShowDialog(Me)
                frmVchItemMC.Dispose()
                ' A zero code after the form means no MC was chosen. This is an error only when
                ' the header MC box is hidden and the row's MC cell is empty; in every other case
                ' the code continues and the name for code 0 is written into the MC cell below.
                If tmpItemMCCode = 0 Then
                    ' The empty test compares the cell with Nothing, which also matches an empty
                    ' string.
                    If txtMatCent.Visible = False And (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = Nothing) Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' "+" binds tighter than "&", so the serial shown is tmpR1 + 1: row index
                        ' 4 shows "S.No 5".
                        frmMsgOk.lblMsg.Text = "MC Name Not Valid in Item S.No " & tmpR1 + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' The Save and Quit buttons and the form itself are re-enabled and focus
                        ' returns to the grid before leaving, because none of the later steps will
                        ' run.
                        cmdSave.Enabled = True : cmdQuit.Enabled = True
                        KpGridW1.Focus() : Me.Enabled = True

                        ' Leaves without the MRP, posting-account, field and description steps and
                        ' without the final Update_GridValues. tmptestEnter_ProcessComplete is not
                        ' set on this path.
                        Exit Function
                    End If
                End If
                ' The three branches store the chosen MC the same way: in the grid cell, in
                ' tmpMC_Code and in vchData.GridInfo(tmpR1).MatCentCode. Each then refreshes the
                ' balance for that MC. They differ only in which textbox receives the name:
                ' txtMatCent, or txtMatCent2 for type 8.
                If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    ' The balance is queried again using the code looked up from the textbox name,
                    ' with no party and False as the last argument. A type that queried with a
                    ' party above now shows the balance for the MC alone.
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), vchData.VchDate, ModVchCode, 0, 0, False)
                ElseIf InventryVchtype <> 8 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), vchData.VchDate, ModVchCode, 0, 0, False)
                Else
                    ' Type 8 writes the name to txtMatCent2 and leaves txtMatCent as it was.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent2.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    StockLabel = C_MS.GetStk_Balance(ItemR.MasterCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11), vchData.VchDate, ModVchCode, 0, 0, False)
                End If
                ' Same label format as the first query, now built from the balance of the chosen
                ' MC.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails And ItemR.MRPWise Then
                    lblStk.Text = StockLabel.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = StockLabel.StkBalanceString & "  "
                End If

                ' ItemLst is called with the item code after the label has been refreshed.
                ItemLst(ItemR.MasterCode)
                ' As before, the label is only ever made visible on this path.
                If ItemR.MaintainStk And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then
                    lblStk.Visible = True
                End If
            End If


            ' An empty MRP cell takes the item's MainMRPPrice, so the MRP form below is seeded
            ' with the master value.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = ItemR.MainMRPPrice
            End If

            ' When MRP input is on for the series but the MRP cell is hidden, frmVchItemMrp
            ' collects it. The row index and FormID go to the form, and the value itself travels
            ' through tmpItemMRP.
            If VchSer.InputItmMRP = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Visible = False Then
                EnterKey_NotValid = False
                ' EnterKey_GridList is set True only on this MRP path.
                EnterKey_GridList = True
                ' Seeded from the cell. Whatever tmpItemMRP holds after the form closes is written
                ' back, so a form that leaves it unchanged keeps the old MRP.
                tmpItemMRP = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value
                frmVchItemMrp.ItemSrno = tmpR1
                frmVchItemMrp.FormID = FormID
                frmVchItemMrp.ShowDialog(Me)
                frmVchItemMrp.Dispose()
                ' EnterKey_NotValid goes back to True after this form. The MC, posting-account,
                ' additional-field and description paths clear it and leave it False.
                EnterKey_NotValid = True
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemMRP
            End If
            ' Empty notional percentage and amount cells get 0, so the row holds numbers there
            ' rather than empty values.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = 0
            End If
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = 0
            End If
            ' The posting-account form opens when the item has SpcSalesAccYesNo set and
            ' SpcSalesAcc clear. The account travels through tmpItemPostAccCode, seeded from the
            ' row's account name (master kind 2) and written back as a name.
            If ItemR.SpcSalesAccYesNo = True And ItemR.SpcSalesAcc = False Then
                EnterkeyForDllProcess = False
                EnterKey_NotValid = False
                tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2)
                tmpPostAcc_Code = tmpItemPostAccCode
                frmVchItemAccPost.GridItemCode = ItemR.MasterCode
                frmVchItemAccPost.ShowDialog(Me)
                frmVchItemAccPost.Dispose()
                ' If the form leaves tmpItemPostAccCode unchanged, the same account name is
                ' written back, and tmpPostAcc_Code is kept equal to it.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = MasterCode2Name(tmpItemPostAccCode)
                tmpPostAcc_Code = tmpItemPostAccCode
                ' Set back to True once the form has closed and the cell has been written.
                EnterkeyForDllProcess = True
            End If
            ' There are two ways in, both needing at least one additional field with AddFld and
            ' multiline entry on. Items with PickItemInfo 2 enter when the fields are shown in the
            ' item master; any item enters when they are not.
            If (ItemR.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) _
                            Or (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
                ' Cleared before the field form and not set back on this path.
                EnterKey_NotValid = False
                ' Titles depend on PickItemInfo 0, 1 or 2. Any other value leaves lblTitle and
                ' lblTitle2 with whatever the form already held.
                If ItemR.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf ItemR.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf ItemR.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If
                ' The form receives the row index, the description-field count from the
                ' description config, the character limit and, further down, the series code.
                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' tmpNotReure is set only for PickItemInfo 2 and is not cleared here for other
                ' values.
                If ItemR.PickItemInfo = 2 Then
                    frmAddFldMultiple.tmpNotReure = True
                End If
                ' This row's staging copy is emptied first, so entries from an earlier item on the
                ' same row do not survive. Entries are copied in only when the row's GridInfo
                ' already holds an Info array.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing
                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                    Dim f As Integer
                    ' ReDim Preserve grows the staging array by one slot per pass and keeps the
                    ' earlier slots. With three saved entries it ends with slots 0, 1 and 2, each
                    ' holding the three numbers and CopyToResult.
                    For f = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(f)
                        udtAddFieldMultiple_Details(tmpR1).Info(f).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(f).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(f).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(f).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(f).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(f).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(f).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(f).CopyToResult
                    Next

                End If
                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                ' The series code is handed to the form just before it opens.
                frmAddFldMultiple.tmpSeries = tmpSeriescode
                frmAddFldMultiple.ShowDialog(Me)
                ' OKButtonClickYes is read before Dispose. On cancel, nothing from the form
                ' reaches the grid.
                If frmAddFldMultiple.OKButtonClickYes = False Then
                    frmAddFldMultiple.Dispose()
                Else
                    frmAddFldMultiple.Dispose()
                    ' loadGridAddField and InsertGridAddFeildChanges run first. The totals read
                    ' below then come from udtAddFieldMultiple_Details(tmpR1).
                    loadGridAddField(tmpR1, 0)
                    InsertGridAddFeildChanges(tmpR1)
                    ' With one additional field and PickItemInfo 2, the field's ValueThrough text
                    ' names the target column for TotalAdd1. Every matching text writes the total,
                    ' then a second pass calls GridCellEditCalculate for the same column so
                    ' dependent cells follow. A ValueThrough text not in this list changes
                    ' nothing.
                    If ItemR.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                        Dim Indx As Integer
                        Indx = 0
                        ' "Main Qty" feeds two cells, Qty and MainQty. "Net Price" feeds
                        ' NetPriceMU and NetPriceAllUnit, "Item List Price" and "Main Price" both
                        ' go to ListPriceMU, and "Amount" and "Net Amount" both go to NetAmt.
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        ' Decimal places follow the target: the configured decimals per unit for
                        ' quantities, ItemPriceDecimal for prices and CurrencyDecimalPlace for
                        ' amounts. Calls with no second argument use KPCurrencyFormat's own
                        ' default.
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' Recalculation runs only after all the writes for this field, on the
                        ' current row's index.
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                    End If
                    ' With two fields, field 0 is written and recalculated first, then field 1
                    ' with TotalAdd2. When both fields name the same column, field 1's total is
                    ' the value left in it.
                    If ItemR.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        ' Field 1 maps to TotalAdd2 through the same text-to-column table.
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        ' Indx is declared without a value and so holds 0. These calls repeat
                        ' field 0's recalculation after field 1's, working on the final cell
                        ' values.
                        Dim Indx As Integer
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index)
                        If VchSer.udtMasterConfigAddFld.AFields(Indx).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index)
                    End If
                    ' Three fields follow the same pattern: field 0 with TotalAdd1, field 1 with
                    ' TotalAdd2 and field 2 with TotalAdd3, each written and recalculated before
                    ' the next.
                    If ItemR.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' These calls pass tmpR1 as the row. From "Amount" on, and for fields 1
                        ' and 2, the row argument is omitted, so GridCellEditCalculate uses its
                        ' optional parameter's default.
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        ' Field 2 uses TotalAdd3, so with three fields naming one column, field
                        ' 2's total is the one kept.
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    End If
                    ' With a special formula, TotalCopy goes to the column named by
                    ' FormulaStringThrough. The sub-unit price and the amount are then derived
                    ' from the row's cells before recalculation.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' ConFTypeSU holds a text of the form "X/Y" built from unit names, and
                        ' each case compares it with the row's own unit cells joined by "/". With
                        ' SubUnit "Pcs" and Unit "Box", this case matches "Pcs/Box".
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                            ' Sub-unit price from the alternate price: ListPriceAU × AltQty ÷
                            ' SubQty, so 60, 5 and 30 give 10. A SubQty of 0 gives an infinite
                            ' Double, since "/" on Doubles does not throw.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value))
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' Alt/Sub conversion multiplies: ListPriceAU 40 with ConFSU 0.25 gives
                            ' 10.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value))
                        Else
                            ' The Unit/SubUnit text uses the same product-and-divide formula as
                            ' the first case.
                            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value))
                            Else
                                ' Any other text divides: ListPriceAU 40 with ConFSU 4 gives 10.
                                ' CDbl of a cell holding Nothing is 0, which would make the
                                ' divisor 0.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value))
                            End If
                        End If
                        ' NetAmt is assigned twice in a row. The value left is NetPriceAllUnit ×
                        ' Qty, for example 12.5 × 8 = 100, formatted to CurrencyDecimalPlace.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' AfterDiscount takes ListPriceMU unchanged.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                        ' Cell-level recalculation for the formula target runs only after the
                        ' derived values are in place.
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    End If
                    ' A second pass for the same formula target calls GridEditCalculate with 0 and
                    ' False, after all the GridCellEditCalculate calls.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then GridEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    ' When the count total is positive and PickItemInfo is 0 or 2, the total
                    ' replaces the quantity column named by SetCountSrNo. A total of 12 with "Main
                    ' Qty" sets both Qty and MainQty to 12; a zero total leaves the quantities
                    ' unchanged.
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                    ' Grid-level recalculation follows the cell-level calls for the same column.
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                    If (ItemR.PickItemInfo = 2 Or ItemR.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                    System.Threading.Thread.Sleep(10)
                End If
            End If
            ' ReDim without Preserve makes a fresh 21-slot array, indices 0 to 20. This discards
            ' the old contents on every call, whether or not the description step runs.
            ReDim udtVchItemDesFld(20)
            ' Description entry needs at least one description field and ItmDescription on. Items
            ' with PickItemInfo 1 enter when the fields are shown in the item master; any item
            ' enters when they are not.
            If (ItemR.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True) Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then
                ' The form opens only while Save is enabled. UpdateRowSetting and the formula copy
                ' below still run when Save is disabled.
                If Me.cmdSave.Enabled = True Then
                    EnterKey_NotValid = False
                    frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmVchItemDesc.tmpItemGridSrno = tmpR1
                    frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                    frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                    If ItemR.PickItemInfo = 1 Then
                        frmVchItemDesc.tmpNotReure = True
                    End If
                    If ItemR.PickItemInfo = 0 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf ItemR.PickItemInfo = 1 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf ItemR.PickItemInfo = 2 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If
                    ' The series settings object itself is handed to the form.
                    frmVchItemDesc.VchSer = VchSer
                    ' The row's twenty descriptions are staged in tmpUdtVchInfo(tmpR1).ItemDesc
                    ' slots 0 to 19. They are copied back after the form closes, so whatever the
                    ' form leaves in those slots becomes Desc1 to Desc20.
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
                    frmVchItemDesc.ShowDialog(Me)
                    ' Cleared right after the form returns.
                    tmptestEnter_ProcessComplete = False
                    frmVchItemDesc.Dispose()
                    ' The copy back maps slot n to Desc(n+1): slot 0 goes to Desc1 and slot 19 to
                    ' Desc20.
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
                End If
                ' Runs for the row whenever the description condition held, whether or not the
                ' form was shown.
                UpdateRowSetting(tmpR1)
                ' For PickItemInfo 1, up to three description formulas feed TotalCopy, TotalCopy2
                ' and TotalCopy3 into the columns named by FormulaStringThrough,
                ' FormulaStringThrough2 and FormulaStringThrough3, in that order. Each one writes,
                ' then runs GridCellEditCalculate and GridEditCalculate for its column before the
                ' next begins, so a later formula naming the same column wins.
                If ItemR.PickItemInfo = 1 Then
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ' "List Price" is handled only by the first formula and fills ListPriceAllUnit
                    ' and RatePerUnit.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    ' Grid-level recalculation for the first formula's column, after its
                    ' cell-level pass.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    ' The second formula works the same way from TotalCopy2.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    ' The third formula works the same way from TotalCopy3.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    ' After the formulas, the sub-unit price is derived again from the alternate
                    ' price with the same four cases as the additional-field path, for example 60
                    ' × 5 ÷ 30 = 10 for a "Sub/Unit" text.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value))
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value))
                    Else
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value))
                        Else
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value))
                        End If
                    End If
                    ' As in the additional-field path, NetAmt ends as NetPriceAllUnit × Qty,
                    ' replacing the sub-quantity product written just before it.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' AfterDiscount again takes ListPriceMU unchanged.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                End If
            End If

            ' Sets the entry unit from the item master, only when the item came from the master
            ' list. Types 40, 41, 5 and 31 appear in both lists and always take this sale branch
            ' with DefUnitSale.
            If (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And tmpEnterFromListMasters = True Then
                ' DefUnitSale 0, 1 and 2 select the main, alternate or sub unit; any other value
                ' leaves Unit as it is.
                If ItemR.DefUnitSale = 0 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                ElseIf ItemR.DefUnitSale = 1 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                ElseIf ItemR.DefUnitSale = 2 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                End If
                ' Qty is copied into the quantity column of whichever unit now matches Unit, using
                ' that unit's decimal setting. The other quantity columns are not touched.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27) And tmpEnterFromListMasters = True Then
                If ItemR.DefUnitPur = 0 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                ElseIf ItemR.DefUnitPur = 1 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                ElseIf ItemR.DefUnitPur = 2 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                End If
                ' This branch keys on PerUnitSelection rather than Unit. The matching unit's list
                ' price becomes NetPriceAllUnit, and Qty goes to that unit's quantity column.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ' The main and alternate quantities pass a fixed 2 as the decimals argument,
                    ' while the sub-unit case uses SubUnitDecimal.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                End If
                ' Called once the price and quantity cells are set, for the current row index.
                EnterKeyGrdTag_PerUnitSelection(KpGridW1.Grid.CurrentRow.Index)
            End If
            ' Fills an empty net price by converting ListPriceMU into the entry unit, choosing the
            ' arithmetic from the ConFTypeAU and ConFTypeSU texts. A cell that already holds a
            ' price is left alone. If Unit matches none of the three unit cells, or no conversion
            ' text matches, the cell stays empty.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = Nothing Then
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' An entry in the main unit takes ListPriceMU directly.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' An entry in the alternate unit with an "Alt/Main" text divides by ConFAU:
                    ' 120 ÷ 12 = 10.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        ' Any other alternate text multiplies instead: 10 × 12 = 120.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' An entry in the sub-unit with a "Sub/Main" text divides by ConFSU: 100 ÷ 4 =
                    ' 25.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        ' With an "Alt/Sub" sub-unit text, the alternate text decides the path.
                        ' "Alt/Sub" multiplies by ConFSU alone, "Main/Alt" multiplies by ConFAU
                        ' then by ConFSU, and anything else divides by ConFAU then multiplies by
                        ' ConFSU.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                            ' This takes two steps through the cell: 2 × 3 = 6 is stored, then
                            ' read back and multiplied by 4 to give 24. The intermediate value
                            ' passes through KPCurrencyFormat with ItemPriceDecimal.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' 120 ÷ 12 = 10 is stored, then 10 × 4 = 40.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                    Else
                        ' A "Main/Sub" text multiplies by ConFSU: 5 × 6 = 30.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                            ' "Sub/Alt" combined with "Alt/Main" divides twice: 120 ÷ 12 = 10,
                            ' then 10 ÷ 5 = 2, with the intermediate stored in the cell.
                            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                                    ' "Sub/Alt" with "Main/Alt" multiplies and then divides: 2 × 6
                                    ' = 12, then 12 ÷ 3 = 4.
                                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    ' Any other alternate text multiplies by ConFAU only.
                                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            End If

                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then

                        End If

                    End If

                End If
            End If
            ' Final recalculation for the current row, with the Qty column and the flags False,
            ' True, True, False. It runs after every step above has written its cells.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
        Else
            ' Non-item columns and blank item names end here: the step is marked complete without
            ' touching the row.
            tmptestEnter_ProcessComplete = True
            tmptestEnter_ProcessComplete = True
            Exit Function
        End If
    End Function
End Class
