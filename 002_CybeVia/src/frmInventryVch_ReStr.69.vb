' Handles the item-name column of a voucher grid once that cell holds text. It loads the item's
' record for the voucher's party, type and date, shows its stock balance and picture, then runs an
' ordered chain of optional modal dialogs whose results go into the current row's cells and
' vchData.GridInfo. Voucher type, series settings and global configuration decide which dialogs
' open. Dialogs trade values through shared fields such as tmpR1, tmpItemMRP and tmpUdtVchInfo,
' which are seeded before ShowDialog and read back afterwards. Returned totals reach grid columns
' by matching configured labels, and each write is followed by recalculation calls. Every exit
' clears WaitAsyncEnterResponse.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned; every result is a side effect on grid cells, vchData.GridInfo, labels,
    ''' picture boxes and shared fields. The sections run top to bottom, and later ones read what
    ''' earlier ones wrote. For example, the material-centre dialog receives the lblStk text set by
    ''' the first stock lookup, and the net price fallback near the end reads list prices that the
    ''' add-field and description sections may have filled. The sale-side unit section falls through
    ''' to Update_GridValues, while the purchase-side one jumps straight to NotValidNextProcess.
    ''' </summary>
    Private Sub GridColEnter_Item_WithoutEdit_Async()
        ' AddFldPos is only ever assigned 0, in the one-field branch, and an Integer local starts
        ' at 0. So every AFields(AddFldPos) read in this method reads the first add field's
        ' settings, including the trailing block of the two-field branch.
        Dim AddFldPos As Integer
        ' tmpR1 is shared form state, not a local. The grid must have a current row here, or
        ' reading Index throws. The row index taken now is the one the dialogs below receive as
        ' their row number, and the one most cell writes use.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        ' This flag is cleared here and set back to True only after the posting-account dialog.
        ' When that dialog is not shown, EnterkeyForDllProcess stays False for the rest of this
        ' call.
        EnterkeyForDllProcess = False

        ' DoEvents lets queued messages run before the row is examined, so other event handlers of
        ' this form may execute at this point. tmpR1 has already been fixed from the row that was
        ' current on entry.
        Application.DoEvents()
        ' VB And does not short-circuit, so the cell in row tmpR1 is read even when tmpC1 is
        ' another column; tmpR1 must therefore be a valid row. Len of Nothing is 0, so an empty or
        ' Nothing cell sends control to the Else branch at the bottom. That branch only marks
        ' Enter processing complete and clears WaitAsyncEnterResponse. tmpC1 is not set in this
        ' method and must already hold the column being entered.
        If tmpC1 = GrdTag_ItmName And Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value) > 0 Then

            '####################################################################################
            '                   LOADING ITEM INFO   
            '####################################################################################

            Dim frm As GALRAZO.MasterService.udtStkBalance

            ' The item code comes from vchData.GridInfo for this row, not from the text in the
            ' name cell. GridInfo(tmpR1) must therefore already hold the chosen item before this
            ' method runs.
            Dim itmCode As Long = vchData.GridInfo(tmpR1).ItemCode

            ' These are the starting values of the extra arguments LoadItemInfo_Vch takes
            ' alongside the item, party, voucher type and date. They are set afresh on every call,
            ' so nothing carries over from a previous row.
            Dim tmpMode As String = ""
            Dim ItemUpdatesFld As Boolean = True
            Dim ReRate As Integer = 0
            Dim ReRateRg As Boolean = False
            Dim tmpAddFld As Long = 0
            Dim UpdateChanges As Boolean = False
            Dim tmpEditRateVchTypeItm As Boolean = False
            Dim tmpItmMatCent_Code As Long = 201
            Dim tmpDesMinus_Add1Req As String = ""
            Dim tmpDesMinus_Add2Req As String = ""
            Dim tmpDesMinus_Add3Req As String = ""
            Dim tmpPickListEnum As Integer = 1
            ' tmpItemInfo is the one item record the rest of the method reads. MasterCode drives
            ' the stock and lookup calls, Name the image file, and MRPWise, MaintainStk and
            ' MainMRPPrice the stock label and MRP cell. The SpcSales flags decide the
            ' posting-account dialog, PickItemInfo the add-field and description sections, and
            ' DefUnitSale or DefUnitPur the default unit.
            Dim tmpItemInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(itmCode, tmpMode, ItemUpdatesFld, vchData.Party, vchData.VchType, vchData.VchDate, ReRate, ReRateRg, tmpAddFld, UpdateChanges, tmpEditRateVchTypeItm, tmpItmMatCent_Code, tmpDesMinus_Add1Req, tmpDesMinus_Add2Req, tmpDesMinus_Add3Req, tmpPickListEnum)
            ' This lets the window process pending messages, including repaints, once the item
            ' lookup has returned.
            Application.DoEvents()

            '####################################################################################
            '              SHOW ITEM STOCK BALANCE  
            '####################################################################################

            If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                ' Voucher types 31, 40, 41 and 5 call GetStk_Balance with True and a party code.
                ' The visibility of the header material-centre box decides the source: header
                ' values (vchData.MatCent and vchData.Party) when it is visible, otherwise the
                ' row's own codes.
                If txtMatCent.TextBox1.Visible = True Then
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
                Else
                    ' With the header box hidden, each row carries its own material centre and
                    ' party, so both come from vchData.GridInfo(tmpR1).
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, True, vchData.GridInfo(tmpR1).PartyCode)
                End If

            ElseIf InventryVchtype <> 8 And InventryVchtype <> 6 Then
                ' Every type other than 8, 6 and the four above passes False and 0 as the last two
                ' arguments, so no party is sent. The material centre again comes from the header
                ' when its box is visible, else from the row.
                If txtMatCent.TextBox1.Visible = True Then
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
            Else
                ' For types 8 and 6 with the header box visible, vchData.Party is passed as the
                ' second argument, the position the other branches fill with vchData.MatCent. With
                ' the box hidden, they use the row's MatCentCode like the other types.
                If txtMatCent.TextBox1.Visible = True Then
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
            End If

            ' The MRP suffix needs both the global MRPWiseDetails switch and the item's own
            ' MRPWise flag. If either is off, the label gets only the balance string followed by
            ' two spaces.
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And tmpItemInfo.MRPWise = True Then
                ' GetGridMRP gets a one-based row number, e.g. row index 0 asks for row 1.
                lblStk.Text = frm.StkBalanceString & "  " & GetGridMRP(tmpR1 + 1)
            Else
                lblStk.Text = frm.StkBalanceString & "  "
            End If
            If tmpItemInfo.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
            End If

            Application.DoEvents()

            ' Focus goes back to the grid before any of the modal dialogs below open. The DoEvents
            ' after it lets that focus change be handled first.
            KpGridW1.Focus()
            Application.DoEvents()

            '####################################################################################
            '              LOADING ITEM IMAGE FROM FOLDER   
            '####################################################################################

            If ItemImage.Enabled = True Then
                ' An empty item Name gives no file to look for, so both picture boxes get the
                ' built-in NoImage resource.
                If tmpItemInfo.Name = "" Then
                    ItemImage.Image = My.Resources.NoImage
                    PictureBox1.Image = My.Resources.NoImage
                Else
                    Try
                        ' The path is ImgItmFolder, a backslash, the item Name and .jpg; for
                        ' folder F and item N that is F\N.jpg. Image.FromFile throws when the file
                        ' is missing or is not a readable image. It also keeps the file open for
                        ' as long as the returned Image lives. The same file is opened twice, once
                        ' for each picture box.
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & tmpItemInfo.Name & ".jpg")
                        ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & tmpItemInfo.Name & ".jpg"
                        PictureBox1.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & tmpItemInfo.Name & ".jpg")
                        PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & tmpItemInfo.Name & ".jpg"
                    Catch ex As Exception
                        ' Any exception from the four lines in the Try lands here. So if the first
                        ' load succeeds and the second fails, both boxes are still reset to
                        ' NoImage together.
                        ItemImage.Image = My.Resources.NoImage
                        PictureBox1.Image = My.Resources.NoImage
                    End Try
                End If

            End If


            '####################################################################################
            '              MULTI PRICE LIST LOADING ITEM SELECTION   
            '####################################################################################

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
                ' The sale-side price list needs the multi price list switch on, option 1, and the
                ' price-name column hidden; the dialog takes the place of that column. Types 40,
                ' 41, 5 and 31 are also listed in the ElseIf below. Because this branch is tested
                ' first, those types only ever get the sale-side settings check.
                If ((GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True) And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False) Then
                    ' The dialog is seeded with the index already stored in the row's price-list
                    ' cell.
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    frmVchMultiPriceLst.SalePurType = 9
                    ' ShowDialog blocks until the dialog closes, so the lines after it see the
                    ' user's final choice.
                    frmVchMultiPriceLst.ShowDialog(Me)
                    ' The chosen index is read from the dialog's list box before the dialog is
                    ' disposed. ListBox.SelectedIndex is -1 when nothing is selected, so the cell
                    ' can end up holding -1.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    ' The index is mirrored into this form's own list so that its Text gives the
                    ' matching name. This form's list must hold at least as many entries as the
                    ' dialog's, or setting SelectedIndex out of range throws.
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    ' The name cell is filled from this form's list, so the visible name and the
                    ' stored index come from the same selection.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    ' changeItemPriceCategory runs only after both the index cell and the name
                    ' cell hold the new choice.
                    changeItemPriceCategory()
                    ' The dialog is disposed only after every value has been read from it.
                    frmVchMultiPriceLst.Dispose()
                End If
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or (InventryVchtype = 10 And (KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False)) Then
                ' The purchase-side price list uses the purchase multi price switch and option.
                ' Unlike the sale side, it has no hidden-column check, except for type 10, which
                ' the ElseIf admits only while the price-name column is hidden.
                If ((GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True) And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1) Then
                    ' This shared completion flag is cleared only on the purchase-side price path;
                    ' the sale-side path leaves it as it was.
                    GlobalVariables.tmptestEnter_ProcessComplete = False
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    ' SalePurType tells the shared dialog which side is asking: 2 here, 9 in the
                    ' sale branch.
                    frmVchMultiPriceLst.SalePurType = 2
                    frmVchMultiPriceLst.ShowDialog(Me)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    changeItemPriceCategory()
                    frmVchMultiPriceLst.Dispose()
                End If
            End If

            '####################################################################################
            '          SHOW LAST 5 TRANSACTION DURING INVENTRY SALE ENTRY 
            '####################################################################################

            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale = True And InventryVchtype = 9 Then
                ' The recent-transaction list is shown for voucher type 9 when its config switch
                ' is on. The dialog gets the item's master code and the voucher party.
                frmTranList.tmpVchtype = 9
                ' The number of entries listed comes from ShowLastSaleNumberLastVch.
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = tmpItemInfo.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If

            ' The same dialog is shown for voucher type 2 under its own switch. The entry count
            ' again comes from ShowLastSaleNumberLastVch, the setting the type 9 branch uses.
            If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase = True And InventryVchtype = 2 Then
                frmTranList.tmpVchtype = 2
                frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = tmpItemInfo.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If

            '###################################################################################
            '   SHOW POPUP FORM FOR ITEM GROUP
            '###################################################################################

            If (VchSer.ShowItemGrp = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Visible = False) Then
                ' This opens only when the series asks for it and the item-group cell is hidden.
                ' The dialog receives the group text for display; nothing is read back from it.
                frmVchItemGrp.Label1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value
                frmVchItemGrp.ShowDialog(Me)
                frmVchItemGrp.Dispose()
            End If

            ''#######################################################################################################################
            ''                ENTER USER SAVE MRP VALUE FOR ITEM
            ''#######################################################################################################################
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Nothing Then
                ' VB compares an Object with Nothing by treating Nothing as the other value's
                ' default. So a cell holding 0 or an empty string counts as empty here and is also
                ' filled with the item's MainMRPPrice.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemInfo.MainMRPPrice
            End If
            ' The MRP input dialog opens when the series requires it and the MRP column is hidden.
            ' The dialog edits the shared tmpItemMRP, not the cell. tmpItemMRP is seeded from the
            ' cell just below and written back after the dialog closes.
            If VchSer.InputItmMRP = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Visible = False Then
                ' Enter is flagged not valid while the dialog is open and is marked valid again
                ' once the dialog is disposed. EnterKey_GridList is left True afterwards.
                EnterKey_NotValid = False
                EnterKey_GridList = True
                tmpItemMRP = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value
                ' The dialog receives the row index and this form's FormID.
                frmVchItemMrp.ItemSrno = tmpR1
                frmVchItemMrp.FormID = FormID
                frmVchItemMrp.ShowDialog(Me)
                frmVchItemMrp.Dispose()
                EnterKey_NotValid = True
                ' Whatever the dialog left in tmpItemMRP, changed or not, goes back into the MRP
                ' cell.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemMRP
            End If

            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = Nothing) Then
                ' The notional percent is set to 0 when empty, using the same Nothing rule as the
                ' MRP cell, so it holds a number from here on.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = 0
            End If

            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = Nothing) Then
                ' The notional amount gets the same treatment: empty, 0 or blank text becomes 0.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = 0
            End If

            ''###############################################################################
            ''   POP-UP FOR ITEM SPECIAL ACCOUNT NAME VOUCHER TYPE CODE COMES FROM HERE
            ''###############################################################################

            If tmpItemInfo.SpcSalesAccYesNo = True And tmpItemInfo.SpcSalesAcc = False Then

                ' The posting-account dialog opens when SpcSalesAccYesNo is True but SpcSalesAcc
                ' is False. Both Enter flags are off while it runs. Afterwards
                ' EnterkeyForDllProcess is turned back on, but EnterKey_NotValid is not.
                EnterkeyForDllProcess = False
                EnterKey_NotValid = False
                ' The account name in the posting cell is converted to a code, with 2 as the
                ' lookup's second argument. The code goes into the shared tmpItemPostAccCode,
                ' which the dialog reads and may replace. An empty cell still goes through the
                ' lookup.
                tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2)
                tmpPostAcc_Code = tmpItemPostAccCode
                ' The dialog receives the item's master code.
                frmVchItemAccPost.GridItemCode = tmpItemInfo.MasterCode
                frmVchItemAccPost.ShowDialog(Me)
                frmVchItemAccPost.Dispose()
                ' After the dialog, the shared code is converted back to a name for the cell.
                ' tmpPostAcc_Code is then resynced, so both shared fields match what the cell
                ' shows.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = MasterCode2Name(tmpItemPostAccCode)
                tmpPostAcc_Code = tmpItemPostAccCode
                EnterkeyForDllProcess = True
            End If


            '"""""" IF ItmSsz = 2  and NoofAddFld > 0 and AddFld = True and EnableMultiline = True and ShowInMAster = True 
            '"""""" OR IF ItmSsz = 2  and NoofAddFld > 0 and AddFld = True and EnableMultiline = True and ShowInMAster = False  """"""

            If (tmpItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) Or (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then

                ' The add-field dialog condition has two halves. With ShowInItmMaster True, it
                ' opens only for items whose PickItemInfo is 2. With ShowInItmMaster False, it
                ' opens for every item whatever its PickItemInfo. Both halves need at least one
                ' add field, with AddFld and EnableMultiline on. Enter is flagged not valid from
                ' here on.
                EnterKey_NotValid = False
                ' The second title line depends on the item's PickItemInfo being 0, 1 or 2. Any
                ' other value leaves both labels with whatever text the dialog already had.
                If tmpItemInfo.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf tmpItemInfo.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf tmpItemInfo.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If

                ' The dialog gets the row and the character limit. Its description-field count
                ' comes from the description config (udtMasterConfigDesFld), not from the
                ' add-field config.
                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' tmpNotReure is set True for PickItemInfo 2 and is not set to False anywhere in
                ' this method.
                If tmpItemInfo.PickItemInfo = 2 Then
                    frmAddFldMultiple.tmpNotReure = True
                End If

                ' The working copy for this row is cleared, then rebuilt one entry at a time from
                ' vchData. ReDim Preserve grows the array by one on each pass and keeps earlier
                ' entries, so a source of 3 entries gives upper bounds 0, 1 and 2 in turn. When
                ' the source is Nothing, IsArray is False and the working copy stays Nothing.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing
                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                    For x As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(x)
                        ' Only the three number fields and CopyToResult are copied into each
                        ' entry. Any other members of the entry keep their default values.
                        udtAddFieldMultiple_Details(tmpR1).Info(x).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(x).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(x).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(x).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(x).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(x).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(x).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(x).CopyToResult
                    Next
                End If
                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                ' The dialog also receives the series code held in tmpSeriescode.
                frmAddFldMultiple.tmpSeries = tmpSeriescode
                frmAddFldMultiple.ShowDialog(Me)

                ' OKButtonClickYes is read before Dispose. When it is False, the row is left as it
                ' was and none of the mapping below runs.
                If frmAddFldMultiple.OKButtonClickYes = False Then
                    frmAddFldMultiple.Dispose()
                Else
                    frmAddFldMultiple.Dispose()
                    ' On OK, loadGridAddField and InsertGridAddFeildChanges run first. Only then
                    ' are the totals and counts in udtAddFieldMultiple_Details(tmpR1) copied into
                    ' grid cells.
                    loadGridAddField(tmpR1, 0)
                    InsertGridAddFeildChanges(tmpR1)

                    ' Per-field mapping runs only for PickItemInfo 2 and exactly 1, 2 or 3 add
                    ' fields; any other count skips straight to the special formula and serial
                    ' count steps. The ValueThrough label picks the target column. Main Qty fills
                    ' Qty and MainQty, and Net Price fills NetPriceMU and NetPriceAllUnit. Item
                    ' List Price and Main Price both fill ListPriceMU, and Amount and Net Amount
                    ' both fill NetAmt. Alt Qty, Sub Qty, Alt Price, Sub Price, Disc. 1 and Markup
                    ' 1 each fill their own column. A label that matches none of these writes
                    ' nothing.
                    If tmpItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                        ' With one field, TotalAdd1 is the only total used, and AFields must hold
                        ' at least one entry.
                        AddFldPos = 0
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            ' Main Qty writes TotalAdd1 twice. Qty goes through KPCurrencyFormat
                            ' with 2 decimals, while MainQty below goes through KPQuantityFormat
                            ' with QtyDecimal, so the two cells can show the same number with
                            ' different decimals.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Qty" Then
                            ' Alt and Sub quantities use their own decimal settings, AltQtyDecimal
                            ' and SubUnitDecimal.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Item List Price" Then
                            ' List prices, discount and markup are formatted with a fixed 2
                            ' decimals. Net price uses ItemPriceDecimal, and amounts use
                            ' CurrencyDecimalPlace.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Price" Then
                            ' Net Price fills the main-unit net price and the all-unit net price
                            ' with the same total.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Price" Then
                            ' Main Price is a second label for the same ListPriceMU column that
                            ' Item List Price fills.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Amount" Then
                            ' Net Amount and Amount write the same NetAmt cell with the same total
                            ' and the same decimals.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            ' Once every value is in place, GridCellEditCalculate is called once
                            ' for each matching label, with the column that was written. Main Qty
                            ' triggers it twice, for Qty and for MainQty.
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Item List Price" Then
                            ' Item List Price and Main Price both lead to a recalculation from
                            ' ListPriceMU.
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Price" Then
                            ' For Net Price, recalculation is driven from NetPriceAllUnit rather
                            ' than NetPriceMU.
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Amount" Then
                            ' Amount and Net Amount each lead to a recalculation from NetAmt.
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                    End If

                    '"""""" IF ItmSsz = 2 and NoofAddFld = 2 """""" AddFldPos = 0
                    If (tmpItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2) Then
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            ' With two fields, AFields(0) routes TotalAdd1 and AFields(1) routes
                            ' TotalAdd2. Each field's value is written and recalculated before the
                            ' next field is handled. If both fields name the same label, the
                            ' second field's total is the one left in the cell.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            ' Recalculation for the first field runs before any of the second
                            ' field's totals are written.
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ItmSsz = 2 and NoofAddFld = 2 """""" AddFldPos = 1
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            ' The second field uses the same label table, now fed from TotalAdd2.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            ' This is the recalculation for the second field's column.
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            ' AddFldPos is 0 here, so this final pass repeats the first field's
                            ' recalculation after the second field's writes and recalculation.
                            GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(AddFldPos).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        End If
                    End If

                    '"""""" IF ItmSsz = 2 and NoofAddFld = 3 """""" AddFldPos = 0
                    If (tmpItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3) Then
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            ' With three fields, AFields(0), (1) and (2) route TotalAdd1,
                            ' TotalAdd2 and TotalAdd3 in that order, each written and then
                            ' recalculated. AFields must hold three entries. When two fields share
                            ' a label, the later field's total is the one left in the cell.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            ' This is the recalculation after the first field's writes.
                            GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF ItmSsz = 2 and NoofAddFld = 3 """""" AddFldPos = 1
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            ' The second field is fed from TotalAdd2.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            ' This is the recalculation for the second field.
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF ItmSsz = 2 and NoofAddFld = 3 """""" AddFldPos = 2
                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            ' The third field is fed from TotalAdd3 and is the last to write.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            ' This is the recalculation for the third field.
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If
                    End If

                    '############################################################################################################################
                    '            IF ENABLE SPECIAL FORMULA . THEN COPY ADD FIELD TOTAL TO GRIDMAIN QTY. NO CACULATION TAKE PLACE HERE
                    '############################################################################################################################

                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then

                        '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            ' With the special formula on, the single TotalCopy value is copied to
                            ' the column named by FormulaStringThrough, with no arithmetic beyond
                            ' formatting. This runs after the per-field mapping, so it can
                            ' overwrite a cell a field has just filled. Unlike the per-field
                            ' table, Main Qty here formats both Qty and MainQty with QtyDecimal.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        End If


                        '"""""" MAIN QTY = [Main Qty] """""" ALT QTY = [Main Qty] reason = result to Alt Qty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" SUB QTY = [Main Qty] reason = result to SUB Qty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            ' Net Price again fills both NetPriceMU and NetPriceAllUnit with the
                            ' same value.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then

                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" NetAmt = [Main Qty] reason = result to NetAmt
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            ' Amount and Net Amount both land in NetAmt with CurrencyDecimalPlace
                            ' decimals.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" DisAmt1 = [Main Qty] reason = result to DisAmt1
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" MarkAmt1 = [Main Qty] reason = result to MarkAmt1
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceAU = [Main Qty] reason = result to ListPriceAU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceSU = [Main Qty] reason = result to ListPriceSU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """"""  NetAmount = [Main Qty] reason = result to NetAmount
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If

                        '""""""  ListPriceSU = ListPriceSU / conf Factor SU""""""
                        If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value)) Then
                            ' The sub-unit list price is then rebuilt from the alt-unit price.
                            ' When ConFTypeSU equals the SubUnit and Unit cell texts joined by a
                            ' slash, the price is ListPriceAU times AltQty divided by SubQty: 50
                            ' times 4 over 20 gives 10.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                        Else
                            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                ' When ConFTypeSU reads AltUnit/SubUnit, the alt price is
                                ' multiplied by ConFSU: 50 with a factor of 5 gives 250. CDbl of a
                                ' Nothing cell is 0, but CDbl of an empty string throws
                                ' InvalidCastException.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                            Else
                                If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                    ' Unit/SubUnit uses the same quantity-ratio formula as the
                                    ' SubUnit/Unit case.
                                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                                Else
                                    ' Any other ConFTypeSU divides the alt price by ConFSU: 50
                                    ' over 5 gives 10. Both operands are Double, so a zero factor
                                    ' gives Infinity, or NaN when the price is also 0, rather than
                                    ' an exception.
                                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                                End If

                            End If
                        End If

                        '"""""" NetAmount = SUBQTY * LISTPRICESU
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        '"""""" NetAmount = NETPRICEMU * QTY
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' AfterDiscount is set to the main list price after the amount cell has
                        ' been recomputed just above.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            ' This is the cell-level recalculation for the formula's target
                            ' column.
                            GridCellEditCalculate(GrdTag_Qty, 0, False)
                        End If

                        '"""""" IF MAIN QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        End If

                        '"""""" IF ALT QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        End If

                        '"""""" IF Sub QTY = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF NetPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If

                        '"""""" IF NetAmt = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                        '"""""" IF DisAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If

                        '"""""" IF MarkAmt1 = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If

                        '"""""" IF ListPriceMU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If

                        '"""""" IF ListPriceAU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If

                        '"""""" IF ListPriceSU = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If

                        '"""""" IF NetAmount = 1 """"""
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                    End If

                    '############################################################################################################################
                    '            RECALCULATE THE GRID VALUES OF THE SPECIAL FORMULA TARGET
                    '############################################################################################################################

                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then

                        '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            ' A second pass over the same target calls GridEditCalculate, after
                            ' all the GridCellEditCalculate calls of the block above have run.
                            GridEditCalculate(GrdTag_Qty, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                            GridEditCalculate(GrdTag_MainQty, 0, False)
                        End If


                        '"""""" MAIN QTY = [Main Qty] """""" ALT QTY = [Main Qty] reason = result to Alt Qty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                            GridEditCalculate(GrdTag_AltQty, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" SUB QTY = [Main Qty] reason = result to SUB Qty
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                            GridEditCalculate(GrdTag_SubQty, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                            GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" NetAmt = [Main Qty] reason = result to NetAmt
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                            GridEditCalculate(GrdTag_NetAmt, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" DisAmt1 = [Main Qty] reason = result to DisAmt1
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                            GridEditCalculate(GrdTag_DisAmt1, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" MarkAmt1 = [Main Qty] reason = result to MarkAmt1
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                            GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceAU = [Main Qty] reason = result to ListPriceAU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                            GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """""" ListPriceSU = [Main Qty] reason = result to ListPriceSU
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                            GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                        End If
                        '"""""" MAIN QTY = [Main Qty] """"""  NetAmount = [Main Qty] reason = result to NetAmount
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                            GridEditCalculate(GrdTag_NetAmt, 0, False)
                        End If

                    End If


                    '############################################################################################################################
                    '                       CHECK SOME SPECIAL CONDITION FOR ADD FIELD SERIAL METHOD
                    '############################################################################################################################
                    'COUNT OF SERIAL IN THIS CODE
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        ' The serial count step applies when PickItemInfo is 2 or 0,
                        ' TotalCountSrno is above zero and SetCountSrNo names a quantity column.
                        ' PickItemInfo 0 reaches here only through the ShowInItmMaster False half
                        ' of the outer condition. With TotalCountSrno 5 and Main Qty, Qty and
                        ' MainQty both become 5 formatted with QtyDecimal, overriding any total
                        ' written earlier.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    'COUNT OF SERIAL IN THIS CODE
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    'COUNT OF SERIAL IN THIS CODE
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        ' Only Main Qty, Alt Qty and Sub Qty are recognised here; any other
                        ' SetCountSrNo text writes nothing.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If
                    'COUNT OF SERIAL IN THIS CODE
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' Once the count is written, each written column gets GridCellEditCalculate
                    ' first and GridEditCalculate after it.
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                    ' This is the second stage of recalculation, GridEditCalculate, for the same
                    ' count columns.
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                        GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                        GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If (tmpItemInfo.PickItemInfo = 2 Or tmpItemInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                        GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                End If
            End If

            '############################################################################################################################
            '           SAVE ITEM DESCRIPTION INFO IN DATABASE
            '############################################################################################################################
            ReDim udtVchItemDesFld(20)
            ' The ReDim above has no Preserve, so it empties udtVchItemDesFld and leaves 21 slots,
            ' 0 to 20. And binds tighter than Or, so the test has two halves. The first is
            ' PickItemInfo 1, with description fields, ItmDescription on and ShowInItmMaster True.
            ' The second is description fields and ItmDescription on with ShowInItmMaster False,
            ' for any PickItemInfo.
            If tmpItemInfo.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then

                ' The row's AddFld value goes into the shared working record that the description
                ' dialog edits.
                tmpUdtVchInfo(tmpR1).AddFld = vchData.GridInfo(tmpR1).AddFld

                ' Desc1 to Desc20 become ItemDesc(0) to ItemDesc(19).
                ' tmpUdtVchInfo(tmpR1).ItemDesc must already exist with at least 20 entries, or
                ' these writes throw.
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


                ' Enter is flagged not valid while the description dialog runs, and this block
                ' does not set it back to True.
                EnterKey_NotValid = False
                frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                frmVchItemDesc.tmpItemGridSrno = tmpR1
                ' The dialog gets the description-field count and the per-field character limit
                ' from the series.
                frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' tmpNotReure is set here only for PickItemInfo 1, as the add-field dialog sets it
                ' only for PickItemInfo 2.
                If tmpItemInfo.PickItemInfo = 1 Then
                    frmVchItemDesc.tmpNotReure = True
                End If

                If tmpItemInfo.PickItemInfo = 0 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf tmpItemInfo.PickItemInfo = 1 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf tmpItemInfo.PickItemInfo = 2 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If

                ' The whole series record is passed to the dialog, not just the counts.
                frmVchItemDesc.VchSer = VchSer
                frmVchItemDesc.ShowDialog(Me)
                ' tmptestEnter_ProcessComplete is cleared once the dialog has closed.
                tmptestEnter_ProcessComplete = False
                frmVchItemDesc.Dispose()

                ' The values the dialog left in the shared record are copied back to vchData
                ' unconditionally. Unlike the add-field dialog, no OK flag is checked here, so
                ' whatever the dialog wrote is kept however it was closed.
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


                ' UpdateRowSetting runs for this row after the descriptions are stored and before
                ' any formula results are written.
                UpdateRowSetting(tmpR1, 0, 0)
                '####################################################################################################
                'CALCULATION AND DESCRIPTION PATTERN FROM CALCULATION PATTERN
                '####################################################################################################


                If tmpItemInfo.PickItemInfo = 1 Then
                    ' For PickItemInfo 1 there are three formula targets, FormulaStringThrough, 2
                    ' and 3, fed from TotalCopy, TotalCopy2 and TotalCopy3. Each stage writes its
                    ' value, calls GridCellEditCalculate and then GridEditCalculate before the
                    ' next stage starts. With Through set to Main Qty and Through2 to Alt Qty, Qty
                    ' and MainQty get TotalCopy and AltQty gets TotalCopy2.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ALT QTY = [Main Qty] reason = result to Alt Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" SUB QTY = [Main Qty] reason = result to SUB Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then

                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then

                        ' List Price is recognised only in this first stage, where it fills
                        ' ListPriceAllUnit and RatePerUnit. The second and third stages ignore
                        ' that label.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then

                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" NetAmt = [Main Qty] reason = result to NetAmt
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" DisAmt1 = [Main Qty] reason = result to DisAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" MarkAmt1 = [Main Qty] reason = result to MarkAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceAU = [Main Qty] reason = result to ListPriceAU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceSU = [Main Qty] reason = result to ListPriceSU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """"""  NetAmount = [Main Qty] reason = result to NetAmount
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        ' This is the cell-level recalculation for the first stage's target.
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If

                    '"""""" IF ALT QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If

                    '"""""" IF Sub QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF NetPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    '"""""" IF NetAmt = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    '"""""" IF DisAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    '"""""" IF MarkAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF ListPriceAU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If

                    '"""""" IF ListPriceSU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If

                    '"""""" IF NetAmount = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' GridEditCalculate then runs for the same target, before the second stage
                    ' writes anything.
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

                    ' The second stage uses the same label table, without List Price, fed from
                    ' TotalCopy2. It can overwrite a cell the first stage filled.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ALT QTY = [Main Qty] reason = result to Alt Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" SUB QTY = [Main Qty] reason = result to SUB Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetAmt = [Main Qty] reason = result to NetAmt
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    '"""""" MAIN QTY = [Main Qty] """""" DisAmt1 = [Main Qty] reason = result to DisAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" MarkAmt1 = [Main Qty] reason = result to MarkAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceAU = [Main Qty] reason = result to ListPriceAU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceSU = [Main Qty] reason = result to ListPriceSU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """"""  NetAmount = [Main Qty] reason = result to NetAmount
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        ' This is the cell-level recalculation for the second stage.
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If

                    '"""""" IF ALT QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If

                    '"""""" IF Sub QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF NetPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    '"""""" IF NetAmt = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    '"""""" IF DisAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    '"""""" IF MarkAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF ListPriceAU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If

                    '"""""" IF ListPriceSU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If

                    '"""""" IF NetAmount = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' This is GridEditCalculate for the second stage's target.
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


                    ' The third stage, fed from TotalCopy3, is the last to write. Its value stands
                    ' wherever it shares a target with an earlier stage.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" MAIN QTY = [Main Qty] reason = result to MainQty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ALT QTY = [Main Qty] reason = result to Alt Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" SUB QTY = [Main Qty] reason = result to SUB Qty
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetPriceMU = [Main Qty] reason = result to NetPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" NetAmt = [Main Qty] reason = result to NetAmt
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" DisAmt1 = [Main Qty] reason = result to DisAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" MarkAmt1 = [Main Qty] reason = result to MarkAmt1
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceMU = [Main Qty] reason = result to ListPriceMU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceAU = [Main Qty] reason = result to ListPriceAU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """""" ListPriceSU = [Main Qty] reason = result to ListPriceSU
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    End If

                    '"""""" MAIN QTY = [Main Qty] """"""  NetAmount = [Main Qty] reason = result to NetAmount
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        ' This is the cell-level recalculation for the third stage.
                        GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If

                    '"""""" IF MAIN QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then
                        GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If

                    '"""""" IF ALT QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then
                        GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If

                    '"""""" IF Sub QTY = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF NetPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then
                        GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If

                    '"""""" IF NetAmt = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    '"""""" IF DisAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then
                        GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If

                    '"""""" IF MarkAmt1 = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then
                        GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If

                    '"""""" IF ListPriceMU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    '"""""" IF ListPriceAU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If

                    '"""""" IF ListPriceSU = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then
                        GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If

                    '"""""" IF NetAmount = 1 """"""
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then
                        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' This is GridEditCalculate for the third stage's target.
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


                    '""""""  ListPriceSU = ListPriceSU / conf Factor SU""""""
                    If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value)) Then
                        ' After all three stages, the sub-unit list price is rebuilt from the
                        ' alt-unit price with the same four cases as in the special-formula block.
                        ' SubUnit/Unit and Unit/SubUnit use ListPriceAU times AltQty over SubQty,
                        ' AltUnit/SubUnit multiplies by ConFSU, and anything else divides by
                        ' ConFSU.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        Else
                            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                            Else
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                            End If

                        End If
                    End If

                    '"""""" NetAmount = SUBQTY * LISTPRICESU
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    '"""""" NetAmount = NETPRICEMU * QTY
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' AfterDiscount again mirrors ListPriceMU, after the amount cell has been
                    ' recomputed.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value


                End If
            End If


            '###################################################################################################################
            '            ITEM MATCENT CODE SELECTION 
            '###################################################################################################################

            If InventryVchtype <> 5 And GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Visible = False Then

                ' The item-level material centre dialog skips type 5 and needs multi godown and
                ' item-level MC switched on with the MC column hidden. The name in the MC cell is
                ' converted to a code, with 11 as the second argument, and placed in both shared
                ' fields the dialog works with.
                EnterKey_NotValid = False
                tmpItemMCCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value, 11)
                tmpMC_Code = tmpItemMCCode

                ' The item code for the dialog is looked up again from the name cell through C_MS,
                ' with 6 as the second argument, rather than taken from tmpItemInfo.
                frmVchItemMC.GridItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, 6, 0)
                ' The dialog receives the stock text computed earlier, which reflects the material
                ' centre in effect before this choice.
                frmVchItemMC.GridItemStockLabel = lblStk.Text
                frmVchItemMC.ShowDialog(Me)
                frmVchItemMC.Dispose()

                ' An empty result is an error only when the header material-centre box is hidden
                ' and the row's MC cell is empty as well. If either of those holds a value, the
                ' method carries on with the empty code.
                If tmpItemMCCode = Nothing Then
                    If txtMatCent.Visible = False And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = Nothing Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' The row number shown is one-based. Addition binds tighter than &, so
                        ' tmpR1 of 2 is shown as S.No 3.
                        frmMsgOk.lblMsg.Text = "MC Name Not Valid in Item S.No " & tmpR1 + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' This early exit re-enables Save and Quit, clears WaitAsyncEnterResponse,
                        ' refocuses the grid and re-enables the form. It then leaves without
                        ' running the unit and price steps below.
                        cmdSave.Enabled = True
                        cmdQuit.Enabled = True
                        WaitAsyncEnterResponse = False
                        KpGridW1.Focus()
                        Me.Enabled = True
                        Exit Sub

                    End If

                End If
                ' Type 5 is excluded by the enclosing condition, so only types 31, 40 and 41 reach
                ' this branch. It and the next branch do the same work. Each writes the chosen
                ' name into the MC cell, stores the code in tmpMC_Code and GridInfo, copies the
                ' name to the header box and fetches the stock balance again.
                If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)

                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode

                    txtMatCent.TextBox1.Text = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value)


                    ' The balance query takes its code from the name just placed in the header
                    ' box, looked up through C_MS with 11, not from tmpItemMCCode directly.
                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)


                ElseIf InventryVchtype <> 8 Then
                    ' Every type except 8 arrives here, including type 6, which the first stock
                    ' lookup grouped with 8.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)

                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode

                    txtMatCent.TextBox1.Text = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value)


                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)

                Else

                    ' Type 8 writes the name into txtMatCent2 instead of txtMatCent and queries
                    ' the balance from that box.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)

                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode

                    txtMatCent2.TextBox1.Text = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value)

                    frm = C_MS.GetStk_Balance(tmpItemInfo.MasterCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)

                End If

                ' The stock label is rebuilt from the new balance with the same MRP rule as the
                ' first lookup.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And tmpItemInfo.MRPWise = True Then
                    lblStk.Text = frm.StkBalanceString & "  " & GetGridMRP(tmpR1 + 1)
                Else
                    lblStk.Text = frm.StkBalanceString & "  "
                End If

                ' ItemLst is called with the item's master code after the label has been
                ' refreshed.
                ItemLst(tmpItemInfo.MasterCode)
                ' The stock label is made visible when the item keeps stock and the config asks
                ' for it; nothing in this method hides it otherwise.
                If tmpItemInfo.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
                    lblStk.Visible = True
                End If

            End If


            If True Then

                '####################################################################
                '   SALE QUOT/ORDER/CHALAN/RETURN/BILL/CREDIT NOTE
                '####################################################################

                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And tmpEnterFromListMasters = True Then

                    '''""""""""       SALE UNIT SELECTION FROM THIS CODE
                    If tmpItemInfo.DefUnitSale = 0 Then
                        ' The sale-side default unit applies only when tmpEnterFromListMasters is
                        ' True and the voucher type is in the sale list. DefUnitSale 0, 1 or 2
                        ' copies the main, alt or sub unit text into both Unit and
                        ' PerUnitSelection. Any other value leaves both cells unchanged.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf tmpItemInfo.DefUnitSale = 1 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf tmpItemInfo.DefUnitSale = 2 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    End If
                    '''""""""""       SALE UNIT SELECTION FROM END CODE

                    KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_PerUnitSelection).Value() = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_Unit).Value()

                    ' Price and quantity follow whichever unit name matches PerUnitSelection,
                    ' tested main, then alt, then sub; if the main and alt unit texts are equal,
                    ' the main branch wins. Main and alt quantities are copied from Qty with
                    ' KPCurrencyFormat at 2 decimals. The sub quantity uses KPQuantityFormat with
                    ' SubUnitDecimal.
                    If KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_Qty).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_Qty).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' CalculateDis runs after the unit price is set.
                    ' EnterKeyGrdTag_PerUnitSelection is then called for the current row, and the
                    ' sale path goes on to the net price fallback and Update_GridValues.
                    CalculateDis(0, False)

                    EnterKeyGrdTag_PerUnitSelection(CInt(KpGridW1.Grid.CurrentRow.Index))

                    '####################################################################
                    '   PURCH QUOT/ORDER/RECEIPT/RETURN/BILL/CREDIT NOTE
                    '####################################################################

                ElseIf ((InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27)) And tmpEnterFromListMasters = True Then

                    '''""""""""       PURCH UNIT SELECTION FROM THIS CODE
                    If tmpItemInfo.DefUnitPur = 0 Then
                        ' The purchase-side default unit comes from DefUnitPur, with the same 0, 1
                        ' and 2 rule. Types 40, 41, 5 and 31 are in both lists, but they only ever
                        ' take the sale branch above.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf tmpItemInfo.DefUnitPur = 1 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    ElseIf tmpItemInfo.DefUnitPur = 2 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value
                    End If
                    '''""""""""       PURCH UNIT SELECTION FROM END CODE

                    KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_PerUnitSelection).Value() = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index)).Cells(GrdTag_Unit).Value()
                    ' The purchase path jumps to NotValidNextProcess. It skips the net price
                    ' fallback and Update_GridValues, which both the sale path and the no-list
                    ' path run.
                    GoTo NotValidNextProcess
                End If
            End If
            '"" END OF CODE KpGridW1.Grid.CurrentRow.Index  
            '"""""" CALCULATE NetPriceAllUnit from this code if column is empty. """""" correct code
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = Nothing Then
                ' This fallback runs only for an empty net price, and by the Nothing rule 0 or
                ' blank text also counts as empty. The row's selected Unit decides how the
                ' main-unit list price is converted. The main unit copies ListPriceMU unchanged.
                If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value) Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value) Then
                    If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value)) Then
                        ' For the alt unit with ConFTypeAU reading AltUnit/MainUnit, the price is
                        ' divided by ConFAU: ListPriceMU 600 with ConFAU 6 gives 100.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        ' Any other alt conversion type multiplies instead: 600 times 6 gives
                        ' 3600.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value) Then

                    If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value)) Then
                        ' For the sub unit with ConFTypeSU reading SubUnit/MainUnit, the price is
                        ' divided by ConFSU: 600 over 12 gives 50.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then

                            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                ' When ConFTypeSU and ConFTypeAU both read AltUnit/SubUnit, the
                                ' price is ListPriceMU times ConFSU.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ElseIf (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value)) Then
                                ' When ConFTypeAU reads MainUnit/AltUnit, there are two steps:
                                ' times ConFAU, then times ConFSU. Each step goes through
                                ' KPCurrencyFormat with ItemPriceDecimal, so the middle result is
                                ' formatted before the second step. 600 with 6 and 10 gives 3600,
                                ' then 36000.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                ' For any other ConFTypeAU, the price is divided by ConFAU and
                                ' then multiplied by ConFSU: 600 over 6 is 100, and times 10 is
                                ' 1000.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If

                        Else
                            If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                ' When ConFTypeSU reads MainUnit/SubUnit, the price is ListPriceMU
                                ' times ConFSU.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value)) Then

                                    If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value)) Then
                                        ' When ConFTypeSU reads SubUnit/AltUnit and ConFTypeAU
                                        ' reads AltUnit/MainUnit, the price is divided twice: 600
                                        ' over ConFAU 6 is 100, and over ConFSU 10 is 10 per sub
                                        ' unit.
                                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    Else
                                        If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value)) Then
                                            ' When ConFTypeAU reads MainUnit/AltUnit, the price is
                                            ' multiplied by ConFAU and then divided by ConFSU: 600
                                            ' times 6 is 3600, and over 10 is 360.
                                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        Else
                                            ' For any other ConFTypeAU, only the multiplication by
                                            ' ConFAU is applied.
                                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        End If
                                    End If
                                Else
                                    If (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value)) Then
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


            End If
            ''''''''''            NetPriceAllUnit IF @ value is not blank.

            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItmName, True, True, True, False)
' This label is reached by falling through after Update_GridValues and by the purchase path's
' GoTo. Both routes end here by clearing WaitAsyncEnterResponse.
NotValidNextProcess:
            WaitAsyncEnterResponse = False
        Else
            ' This branch is taken when the cell is empty or tmpC1 is another column. It is the
            ' only place in this method that sets both completion flags to True before leaving.
            tmptestEnter_ProcessComplete = True
            GlobalVariables.tmptestEnter_ProcessComplete = True
            WaitAsyncEnterResponse = False
            Exit Sub
        End If

    End Sub

End Class
