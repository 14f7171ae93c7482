' Handles the item-name cell of one voucher grid row once it holds a name. It loads the item's
' master record and shows its stock balance. It then runs a chain of optional modal dialogs, each
' gated by configuration flags and the numeric voucher type in InventryVchtype: multi-price list,
' last transactions, item group, MC, MRP, posting account, additional fields and item description.
' Results are written back into grid cells of row tmpR1, into vchData.GridInfo(tmpR1), and into
' shared fields (tmpItemMCCode, tmpItemMRP, tmpItemPostAccCode, tmpUdtVchInfo, MasterStuctures)
' that the dialogs read and write. The steps run in a fixed order: stock lookup, dialogs, default
' unit, derived net price, and a closing Update_GridValues call. An MC validation failure jumps to
' the end label and skips everything after it.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


''' <summary>
''' Acts on row tmpR1, the grid's current row, and only when column tmpC1 is the item-name column
''' and that cell has text; otherwise it only sets tmptestEnter_ProcessComplete. NewEntry gates the
''' multi-price dialogs and is read but never assigned here, although it is ByRef. The function
''' assigns no return value, so callers receive Nothing. Every useful result is a side effect on the
''' grid, on vchData, on lblStk or on shared form fields.
''' </summary>
Private Function GridColEnter_Item_Task(Optional ByRef NewEntry As Boolean = False)
' i is used only as the field index in the additional-field blocks. It is set explicitly in the
' one-field block and otherwise keeps its default value of 0.
Dim i As Integer
' k indexes the saved additional-field entries while they are copied into the dialog buffer before
' that dialog opens.
Dim k As Integer


' tmpR1 is a form-level field, so the dialogs opened below and the helper routines can see which
' row is being processed. Later code mixes tmpR1 with KpGridW1.Grid.CurrentRow.Index. Both name
' the same row only while nothing moves the grid's current row, including during the modal
' dialogs.
tmpR1 = KpGridW1.Grid.CurrentRow.Index
' Cleared at the start of every pass. Within this method, the global flag is set back to True only
' at the end of the posting-account branch.
GlobalConstant.EnterkeyForDllProcess = False
' Len returns 0 for Nothing as well as for an empty string, so an empty item cell takes the Else
' branch at the bottom instead of loading an item. tmpC1 is the current column index kept at form
' level by other code.
If tmpC1 = GrdTag_ItmName And Len(KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_ItmName).Value) > 0 Then

    Dim ItmStk As GALRAZO.MasterService.udtStkBalance
    Dim ItemInfo As GALRAZO.NewMasterService.udtMasterItem
    ' An item already chosen from the list-master picker arrives in ItmFromListMasters with a
    ' non-empty Name and is used as is. Otherwise the record is fetched from the service by the
    ' item code stored in vchData.GridInfo(tmpR1).
    If Len(ItmFromListMasters.Name) > 0 Then
        ItemInfo = ItmFromListMasters
    Else
        ItemInfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)

    End If
    ' DoEvents processes pending window messages before the stock query. The form can therefore
    ' repaint, and other queued event handlers can run, at this point and again at the later
    ' DoEvents call.
    Application.DoEvents()



    ' Chooses the arguments for the stock-balance query. Types 31, 40, 41 and 5 are the only ones
    ' that pass True and a party code. Types 8 and 6 come next. Every remaining type falls into
    ' the third branch, because its test is simply "not 8" after 8 has already been handled.
    If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
        ' When the header material-centre box is visible, the voucher-level vchData.MatCent
        ' applies to every row. Otherwise each grid row carries its own MatCentCode and party code
        ' in vchData.GridInfo.
        If txtMatCent.TextBox1.Visible = True Then
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
        Else
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, True, vchData.GridInfo(tmpR1).PartyCode)
        End If
    ElseIf InventryVchtype = 8 Or InventryVchtype = 6 Then
        If txtMatCent.TextBox1.Visible = True Then
            ' For types 8 and 6 with the header box visible, vchData.Party is passed in the
            ' argument position where the other branches pass a material-centre code.
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        Else
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        End If
    ElseIf InventryVchtype <> 8 Then
        If txtMatCent.TextBox1.Visible = True Then
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        Else
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        End If
    Else
        If txtMatCent.TextBox1.Visible = True Then
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        Else
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, vchData.GridInfo(tmpR1).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
        End If
    End If
    ' The MRP is appended to the stock text only when MRP-wise details are enabled globally and
    ' the item itself is MRP-wise. GetGridMRP receives the row index plus one, so row index 0 is
    ' passed as 1.
    If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And ItemInfo.MRPWise = True Then
        lblStk.Text = ItmStk.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
    Else
        lblStk.Text = ItmStk.StkBalanceString & "  "
    End If
    ' The label is only ever made visible here, never hidden. Once shown for a stock-maintained
    ' item, it stays visible for later rows unless other code hides it.
    If ItemInfo.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
        lblStk.Visible = True
    End If
    Application.DoEvents()
    If ItemImage.Enabled = True And ItemImage.Enabled = False Then
        If ItemInfo.Name = "" Then
            ItemImage.Image = My.Resources.NoImage
            PictureBox1.Image = My.Resources.NoImage
        Else
            Try

                ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemInfo.Name & ".jpg")
                ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemInfo.Name & ".jpg"
                PictureBox1.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemInfo.Name & ".jpg")
                PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemInfo.Name & ".jpg"

            Catch ex As Exception
                ItemImage.Image = My.Resources.NoImage
                PictureBox1.Image = My.Resources.NoImage

            End Try

        End If
    End If
    ' Sale-side multi-price selection for a newly entered row. Types 40, 41, 5 and 31 also appear
    ' in the purchase list of the following ElseIf, but this branch catches them first. For those
    ' types the purchase price-mode settings are never consulted, even when the sale price-mode
    ' test inside fails.
    If NewEntry = True And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) Then

        ' The dialog opens only in multi-price-list mode with option 1, and only when the
        ' multi-price name column is hidden. A visible column lets the value be edited in the grid
        ' instead.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
            ' Seeds the dialog with the list index already stored in the row. SalePurType 9 marks
            ' this as the sale-side call; the purchase branch below passes 2.
            frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value()
            frmVchMultiPriceLst.SalePurType = 9
            frmVchMultiPriceLst.ShowDialog(Me)

            ' Copies the dialog's selected index into the row, then mirrors it into this form's
            ' own list so ListBox1.Text yields the matching price-list name for the name cell. For
            ' example, selecting entry 2 stores 2 in the list cell and the text of entry 2 in the
            ' name cell.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = (frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex)
            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = (txtFindIDPostion.ListBox1.Text)
            ' Runs only after both the index and the name cells are set, so it sees the newly
            ' chosen price category for the row.
            Call changeItemPriceCategory()
            ' All reads of the dialog's controls happen before this Dispose, because the selection
            ' lives on that dialog.
            frmVchMultiPriceLst.Dispose()

        End If

    ElseIf NewEntry = True And (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or (InventryVchtype = 10 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False)) Then


        ' Purchase-side counterpart of the block above, gated by the purchase price-mode settings.
        ' For type 10 it is reached only when the multi-price name column is hidden. Unlike the
        ' sale branch, it also clears tmptestEnter_ProcessComplete before the dialog opens.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then
            tmptestEnter_ProcessComplete = False
            frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value()
            frmVchMultiPriceLst.SalePurType = 2

            frmVchMultiPriceLst.ShowDialog(Me)

            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = (frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex)
            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = (txtFindIDPostion.ListBox1.Text)
            Call changeItemPriceCategory()
            frmVchMultiPriceLst.Dispose()

        End If

    End If
    ' Shows recent transactions of this item for the current party, but only on type 9 vouchers
    ' when the sale-history option is on. The entry count comes from ShowLastSaleNumberLastVch.
    If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale = True And InventryVchtype = 9 Then

        frmTranList.tmpVchtype = InventryVchtype
        frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
        frmTranList.tempItemCode = ItemInfo.MasterCode
        frmTranList.tempPartyCode = vchData.Party
        frmTranList.ShowDialog(Me)
        frmTranList.Dispose()
    End If


    If GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase = True And (InventryVchtype = 2 Or InventryVchtype = 13) Then

        ' Types 2 and 13 both hand 2 to the transaction list, so a type 13 voucher shows the same
        ' kind of history as type 2. The count uses the same setting as the sale branch above.
        frmTranList.tmpVchtype = 2
        frmTranList.NoofEntryShow = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
        frmTranList.tempItemCode = ItemInfo.MasterCode
        frmTranList.tempPartyCode = vchData.Party
        frmTranList.ShowDialog(Me)
        frmTranList.Dispose()
    End If

    ' Cell.Visible follows the column's visibility. The item-group dialog therefore appears only
    ' when the series wants the group shown and the grid column is hidden; the label is filled
    ' from the hidden cell.
    If VchSer.ShowItemGrp = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Visible = False Then
        frmVchItemGrp.Label1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value
        frmVchItemGrp.ShowDialog(Me)
        frmVchItemGrp.Dispose()
    End If


    ' The MC dialog replaces the hidden MC column. It is skipped for type 5, when multi-godown or
    ' item-level MC is off, or when the MC column is visible. CompInfo.EnterKey_NotValid is
    ' cleared before the dialog and is not set back in this branch.
    If InventryVchtype <> 5 And GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Visible = False Then
        CompInfo.EnterKey_NotValid = False

        ' The current MC name in the cell is turned into a code and placed in both shared fields
        ' the dialog works with. An empty cell gives whatever MasterName2Code returns for an empty
        ' name. The same lookup type 11 is used below for the txtMatCent text.
        tmpItemMCCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value, 11)
        tmpMC_Code = tmpItemMCCode
        ' The dialog receives the item code, looked up from the item-name cell, and the stock text
        ' just built, so it can show them alongside the MC choice.
        frmVchItemMC.GridItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, 6, 0)
        frmVchItemMC.GridItemStockLabel = lblStk.Text
        frmVchItemMC.ShowDialog(Me)
        frmVchItemMC.Dispose()
        ' tmpItemMCCode still being 0 after the dialog means no MC was chosen. That is an error
        ' only when neither the header MC box nor an existing MC cell value supplies one.
        If tmpItemMCCode = 0 Then
1226:
            If txtMatCent.Visible = False And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = Nothing Then
1227:
1228:
                ' YesNoClick is reset before the message box opens, so a stale value from an
                ' earlier prompt is not read afterwards.
                YesNoClick = 0
1229:
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
1230:
1231:
1232:
                frmMsgOk.lblTitle.Text = "Invalid Data !"
1233:
                ' The serial shown is one-based. Row index 2 produces "MC Name Not Valid in Item
                ' S.No 3".
                frmMsgOk.lblMsg.Text = "MC Name Not Valid in Item S.No " & tmpR1 + 1
1234:
                frmMsgOk.ShowDialog(Me)
1235:
                frmMsgOk.Dispose()
1236:
1237:
                ' Save and Quit are re-enabled and focus returns to the grid, so the user can
                ' correct the row after the message closes.
                cmdSave.Enabled = True
1238:
                cmdQuit.Enabled = True
1239:
1240:
                KpGridW1.Focus()
                Me.Enabled = True


                ' Jumps to label 2 at the end of the function. The rest of the item processing is
                ' skipped, including the final Update_GridValues call and the setting of
                ' tmptestEnter_ProcessComplete.
                GoTo 2
            End If
1247:
        End If
        ' Writes the MC chosen in the dialog back to the row: the name into the grid cell and the
        ' code into vchData. It then repeats the stock query against that MC. The first two
        ' branches do the same work; type 8 differs by using txtMatCent2.
        If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
            tmpMC_Code = tmpItemMCCode
            ' Keeps the voucher data in step with the grid cell. The stock queries at the top of
            ' this method read MatCentCode from vchData, not from the grid.
            vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
            txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
            ' The MC code is obtained again from the text just copied into txtMatCent, rather than
            ' taken from tmpItemMCCode. The code then makes a round trip through the name.
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
        ElseIf InventryVchtype <> 8 Then
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
            tmpMC_Code = tmpItemMCCode
            vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
            txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
        Else
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
            tmpMC_Code = tmpItemMCCode
            vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
            ' Type 8 mirrors the MC into the second material-centre box. The following stock query
            ' reads its code from that box.
            txtMatCent2.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
            ItmStk = GlobalConstant.C_MS.GetStk_Balance(ItemInfo.MasterCode, GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
        End If
        ' Rebuilds the stock label from the balance queried for the newly chosen MC, using the
        ' same MRP rule as the first label.
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And ItemInfo.MRPWise = True Then
            lblStk.Text = ItmStk.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
        Else
            lblStk.Text = ItmStk.StkBalanceString & "  "
        End If
        ' Called with the item's master code once the MC and the stock label are final.
        Call ItemLst(ItemInfo.MasterCode)
        If ItemInfo.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
            lblStk.Visible = True
        End If
    End If

    ' Falls back to the item master's main MRP only when the row has no MRP yet, so a value
    ' already entered or loaded is kept.
    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Nothing Then
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = ItemInfo.MainMRPPrice
    End If
    ' When the series asks for an MRP and the MRP column is hidden, the MRP dialog edits the
    ' shared tmpItemMRP. It is seeded from the cell and written back to the cell after the dialog
    ' closes.
    If VchSer.InputItmMRP = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Visible = False Then
        CompInfo.EnterKey_NotValid = False
        CompInfo.EnterKey_GridList = True
        tmpItemMRP = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value
        ' The dialog is told the zero-based row index and this form's FormID.
        frmVchItemMrp.ItemSrno = tmpR1
        frmVchItemMrp.FormID = FormID
        frmVchItemMrp.ShowDialog(Me)
        frmVchItemMrp.Dispose()
        ' EnterKey_NotValid goes back to True after the dialog, while EnterKey_GridList stays True
        ' as set before the dialog.
        CompInfo.EnterKey_NotValid = True
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemMRP
    End If

    'SpcNotional
    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = Nothing Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = 0
    ' Empty notional percentage and amount cells are set to 0, so later reads of the row see a
    ' number rather than Nothing.
    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = Nothing Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = 0

    'AccPosting
    If If(Pur, ItemInfo.SpcPurcAccYesNo And ItemInfo.SpcPurcAcc = False, ItemInfo.SpcSalesAccYesNo = True And ItemInfo.SpcSalesAcc = False) Then
        ' Entered when the item has a special account flag set but no special account. Pur decides
        ' whether the purchase or the sales pair of fields is tested. The posting-account dialog
        ' works on the shared tmpItemPostAccCode, seeded from the account name already in the row.
        EnterkeyForDllProcess = False
        CompInfo.EnterKey_NotValid = False

        ' Lookup type 2 is applied to the account-post cell. For an empty cell the seed is
        ' whatever MasterName2Code returns for an empty name.
        tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2)
        tmpPostAcc_Code = tmpItemPostAccCode


        frmVchItemAccPost.GridItemCode = ItemInfo.MasterCode
        ' The dialog receives only the item code; the chosen account comes back through
        ' tmpItemPostAccCode.
        frmVchItemAccPost.ShowDialog(Me)
        frmVchItemAccPost.Dispose()

        ' The cell is rebuilt from the returned code, and the Enter flag cleared at the start of
        ' this branch is set back to True.
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = MasterCode2Name(tmpItemPostAccCode)
        tmpPostAcc_Code = tmpItemPostAccCode
        EnterkeyForDllProcess = True
    End If

    'AddFeild Details
    If ItemInfo.PickItemInfo = 2 And (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True) And (VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) Or (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True) And (VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
        ' VB's And binds tighter than Or, so the test reads as (PickItemInfo = 2 and add fields
        ' on, multiline on, shown in item master) or (add fields on, multiline on, not shown in
        ' item master). When ShowInItmMaster is False, the add-field dialog therefore opens for
        ' any PickItemInfo.
        CompInfo.EnterKey_NotValid = False

        ' The second title names the sizing source for PickItemInfo 0, 1 or 2. Any other value
        ' leaves the dialog's titles as they were.
        If (ItemInfo.PickItemInfo = 0) Then
            frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
            frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
        ElseIf (ItemInfo.PickItemInfo = 1) Then
            frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
            frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
        ElseIf (ItemInfo.PickItemInfo = 2) Then
            frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
            frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
        End If
        ' The dialog is given the row index, the description-field count and the maximum
        ' description length, although this is the add-field dialog.
        frmAddFldMultiple.tmpItemGridSrno = tmpR1
        frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld


        frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
        If ItemInfo.PickItemInfo = 2 Then
            ' tmpNotReure is set only for PickItemInfo 2 and never cleared here, so its value for
            ' other items depends on the dialog instance.
            frmAddFldMultiple.tmpNotReure = True
        End If
        'Load Previous - Start
        MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info = Nothing
        ' The row's buffer in MasterStuctures is cleared first, then refilled from the entries
        ' already saved in vchData. The dialog therefore starts with this row's previous values
        ' and not another row's. If nothing was saved, the buffer stays empty.
        If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then

            For k = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                ' ReDim Preserve grows the buffer by one slot per entry while keeping earlier
                ' ones. Three saved entries give sizes 1, 2 and 3. Only the three numbers and
                ' CopyToResult are copied over.
                ReDim Preserve MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(k)
                MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(k).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber1
                MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(k).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber2
                MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(k).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber3
                MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(k).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).CopyToResult
            Next
        End If
        'Load Previous - End
        VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
        ' The series code is passed so the dialog works against the current series configuration.
        frmAddFldMultiple.tmpSeries = tmpSeriescode

        frmAddFldMultiple.ShowDialog(Me)
        ' A cancel only disposes the dialog. The grid row and voucher data keep their previous
        ' values, and all the copy-back steps below are skipped.
        If frmAddFldMultiple.OKButtonClickYes = False Then
            frmAddFldMultiple.Dispose()
        Else


            frmAddFldMultiple.Dispose()
            ' After OK, the dialog results are reloaded into the row and the changes are stored
            ' before any totals are applied to grid columns. The totals read below come from
            ' MasterStuctures.udtAddFieldMultiple_Details(tmpR1).
            Call loadGridAddField(tmpR1, 0)
            Call InsertGridAddFeildChanges(tmpR1)
            ' With PickItemInfo 2 and exactly one add field, that field's total TotalAdd1 goes
            ' into the grid column named by its ValueThrough text. "Main Qty" fills both Qty and
            ' MainQty, and "Net Price" fills both NetPriceMU and NetPriceAllUnit. A ValueThrough
            ' text matching none of the names leaves the row untouched.
            If ItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then


                i = 0
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then
                    ' Qty is formatted with 2 decimals, whereas MainQty on the next assignment
                    ' uses the configured quantity decimals.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then
                    ' "Item List Price" and "Main Price" both write the main-unit list price. Both
                    ' use ItemPriceDecimal in this one-field block.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' After the value is written, the row recalculation runs for the same column, so
                ' dependent amounts follow the new value. For "Main Qty", for example, a total of
                ' 4 lands in Qty and MainQty, and GridCellEditCalculate then runs for each of
                ' those two columns.
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)


            End If

            ' With two add fields, field 0 feeds TotalAdd1 and field 1 feeds TotalAdd2 through the
            ' same name mapping. Example: field 0 "Main Qty" with total 4 and field 1 "Item List
            ' Price" with total 250 set Qty and MainQty to 4 and ListPriceMU to 250. Recalculation
            ' then follows for each.
            If ItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then

                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)


                ' Second field of the pair. Here the list, main, alt and sub price columns are
                ' formatted with 2 decimals instead of ItemPriceDecimal.
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)


                ' i is not assigned in this block, so these lines run the recalculation again for
                ' field 0's target column after field 1's values are in place.
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
            End If

            ' With three add fields, TotalAdd1, TotalAdd2 and TotalAdd3 are mapped from fields 0,
            ' 1 and 2 in turn. Each field's values are written and recalculated before the next
            ' field is handled.
            If ItemInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then

                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' The first six recalculations in this group pass tmpR1 as the row argument; the
                ' remaining ones and the later groups pass 0.
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd2, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalAdd3, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

            End If

            ' With a special formula, the formula result TotalCopy goes to the column named by
            ' FormulaStringThrough, using the same name-to-column mapping. The sub-unit price and
            ' the amount are then derived again from the row.
            If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                End If
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCopy, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' ConFTypeSU holds a "unitA/unitB" pair, and its order decides the formula. For
                ' "sub/unit" or "unit/sub", the sub price is alt price × alt qty ÷ sub qty. For
                ' "alt/sub", it is alt price × ConFSU. For anything else, it is alt price ÷
                ' ConFSU. Example: alt price 120 and ConFSU 12 give 1440 for "alt/sub" and 10 in
                ' the last case.
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                    ' Division on Double values does not throw, so a sub quantity of 0 yields
                    ' Infinity or NaN, which is then handed to KPCurrencyFormat.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value)) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value, Double)), 2)
                Else
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, Double)), 2)
                    Else
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value)) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value, Double)), 2)
                        Else
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, Double))), 2)

                        End If
                    End If
                End If

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, Double), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' NetAmt keeps the result of this assignment, net price for all units times Qty. A
                ' net price of 25 with Qty 4 gives 100 before currency formatting.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, Double), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' The after-discount cell simply copies the main-unit list price, with no discount
                ' applied at this step.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            End If
            If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                ' A second pass runs GridEditCalculate for the same target column after
                ' GridCellEditCalculate above. Both run only when the special formula is on.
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
            'Multiple Lastrow
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                ' When the add-field dialog produced a serial count (TotalCountSrno > 0) for
                ' PickItemInfo 2 or 0, that count becomes the quantity named by SetCountSrNo.
                ' "Main Qty" fills both Qty and MainQty. Example: five entered entries with a
                ' count of 5 set Qty to 5.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' The cell recalculation for the count target runs only after all count values are
            ' written. The GridEditCalculate pass follows below under the same conditions.
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                GridCellEditCalculate(GrdTag_Qty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                GridCellEditCalculate(GrdTag_MainQty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                GridCellEditCalculate(GrdTag_AltQty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                GridCellEditCalculate(GrdTag_SubQty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                GridEditCalculate(GrdTag_Qty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                GridEditCalculate(GrdTag_MainQty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                GridEditCalculate(GrdTag_AltQty, 0, False)
            End If
            If (ItemInfo.PickItemInfo = 2 Or ItemInfo.PickItemInfo = 0) And MasterStuctures.udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                GridEditCalculate(GrdTag_SubQty, 0, False)
            End If
            ' Blocks the calling thread for 10 milliseconds at the end of the OK path of the
            ' add-field dialog.
            Call Threading.Thread.Sleep(10)
        End If

        'LOAD DESCRIPTION
    End If
    ' Rebuilds the description buffer with indexes 0 to 20 on every pass, discarding whatever the
    ' previous row left in it.
    ReDim udtVchItemDesFld(20)
    ' Same And/Or precedence as the add-field test. The description dialog applies to PickItemInfo
    ' 1 items when descriptions are shown in the item master, and to every item when they are not.
    ' Both cases require at least one description field and descriptions enabled on the series.
    If ItemInfo.PickItemInfo = 1 And (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True) And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True) And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False Then
        ' The dialog is skipped while Save is disabled, but the row-setting update and the formula
        ' copy below still run.
        If cmdSave.Enabled = True Then

            CompInfo.EnterKey_NotValid = False
            frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
            frmVchItemDesc.tmpItemGridSrno = tmpR1
            frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
            frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
            ' tmpNotReure is set only for PickItemInfo 1, the description-sourced sizing case. The
            ' title that follows names the sizing source as in the add-field dialog.
            If ItemInfo.PickItemInfo = 1 Then
                frmVchItemDesc.tmpNotReure = True
            End If
            If ItemInfo.PickItemInfo = 0 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
            ElseIf ItemInfo.PickItemInfo = 1 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
            ElseIf ItemInfo.PickItemInfo = 2 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
            End If
            ' The dialog receives the whole series configuration object. The description texts
            ' travel through the shared tmpUdtVchInfo(tmpR1) instead.
            frmVchItemDesc.VchSer = VchSer
            ' The row's 20 saved descriptions Desc1 to Desc20 are loaded into ItemDesc(0) to
            ' ItemDesc(19). Desc1 maps to index 0 and Desc20 to index 19.
            tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue = (vchData.GridInfo(tmpR1).Desc1)
            tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue = (vchData.GridInfo(tmpR1).Desc2)
            tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue = (vchData.GridInfo(tmpR1).Desc3)
            tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue = (vchData.GridInfo(tmpR1).Desc4)
            tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue = (vchData.GridInfo(tmpR1).Desc5)
            tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue = (vchData.GridInfo(tmpR1).Desc6)
            tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue = (vchData.GridInfo(tmpR1).Desc7)
            tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue = (vchData.GridInfo(tmpR1).Desc8)
            tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue = (vchData.GridInfo(tmpR1).Desc9)
            tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue = (vchData.GridInfo(tmpR1).Desc10)
            tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue = (vchData.GridInfo(tmpR1).Desc11)
            tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue = (vchData.GridInfo(tmpR1).Desc12)
            tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue = (vchData.GridInfo(tmpR1).Desc13)
            tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue = (vchData.GridInfo(tmpR1).Desc14)
            tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue = (vchData.GridInfo(tmpR1).Desc15)
            tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue = (vchData.GridInfo(tmpR1).Desc16)
            tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue = (vchData.GridInfo(tmpR1).Desc17)
            tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue = (vchData.GridInfo(tmpR1).Desc18)
            tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue = (vchData.GridInfo(tmpR1).Desc19)
            tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue = (vchData.GridInfo(tmpR1).Desc20)

            frmVchItemDesc.ShowDialog(Me)
            ' tmptestEnter_ProcessComplete is cleared after the description dialog returns,
            ' whichever way it closed.
            tmptestEnter_ProcessComplete = False
            frmVchItemDesc.Dispose()

            ' The texts are copied back in the same order without checking how the dialog closed.
            ' Whatever the dialog left in tmpUdtVchInfo becomes the row's Desc1 to Desc20.
            vchData.GridInfo(tmpR1).Desc1 = (tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc2 = (tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc3 = (tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc4 = (tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc5 = (tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc6 = (tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc7 = (tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc8 = (tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc9 = (tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc10 = (tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc11 = (tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc12 = (tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc13 = (tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc14 = (tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc15 = (tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc16 = (tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc17 = (tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc18 = (tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc19 = (tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue)
            vchData.GridInfo(tmpR1).Desc20 = (tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue)

        End If
        ' Runs whenever the description condition holds, even when the dialog itself was skipped
        ' because Save was disabled.
        Call UpdateRowSetting(tmpR1, 0, 0)
        ' For description-sourced items, up to three formula results (TotalCopy, TotalCopy2,
        ' TotalCopy3) are each written to the column named by FormulaStringThrough,
        ' FormulaStringThrough2 and FormulaStringThrough3. Each is followed by both recalculation
        ' passes, then the sub-unit price and the amount are derived again.
        If ItemInfo.PickItemInfo = 1 Then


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
            ' Only in this first formula mapping does "List Price" fill the all-unit list price
            ' and the rate per unit. The second and third mappings have no "List Price" case.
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
            ' Cell recalculation for the first formula target, followed by the GridEditCalculate
            ' pass. Both run before the second formula result is written, so the second result can
            ' override values they derived.
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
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

            ' Second formula result, mapped through the same names as the first. A target column
            ' shared with the first formula is overwritten by TotalCopy2.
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
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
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

            ' Third formula result, applied last. Its target column therefore ends with TotalCopy3
            ' whenever it names the same column as an earlier formula.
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
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
            If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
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


            ' Same "unitA/unitB" rule as in the add-field formula block, deriving the sub-unit
            ' list price from the alt-unit price. Example: alt price 50, alt qty 2, sub qty 20 and
            ' a "sub/unit" type give 50 × 2 ÷ 20 = 5.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value)) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value, Double)), 2)
            Else
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, Double)), 2)
                Else
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value, Double)), 2)
                    Else
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, Double) / (CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, Double))), 2)
                    End If
                End If
            End If
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, Double), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' As in the add-field block, NetAmt ends as the net price for all units times Qty from
            ' this line.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, Double), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' After-discount again takes the main-unit list price directly.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
        End If


    End If

    ' Only for items picked from the list masters. Sale-side types take the item's default sale
    ' unit: 0 main, 1 alt, 2 sub. Types 40, 41, 5 and 31 also appear in the purchase list below
    ' but are handled here first. A DefUnitSale outside 0 to 2 leaves the Unit cell unchanged.
    If (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And tmpEnterFromListMasters = True Then

        If ItemInfo.DefUnitSale = 0 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_MainUnit).Value
        ElseIf ItemInfo.DefUnitSale = 1 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_AltUnit).Value
        ElseIf ItemInfo.DefUnitSale = 2 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_SubUnit).Value
        End If
        ' The Qty value is then copied into whichever per-unit quantity column matches the
        ' selected unit. With the alt unit selected, AltQty receives Qty formatted with
        ' AltQtyDecimal, for example.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If
    ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27) And tmpEnterFromListMasters = True Then

        ' Purchase-side counterpart using the item's default purchase unit (0 main, 1 alt, 2 sub).
        ' Any other value leaves the Unit cell unchanged.
        If ItemInfo.DefUnitPur = 0 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_MainUnit).Value
        ElseIf ItemInfo.DefUnitPur = 1 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_AltUnit).Value
        ElseIf ItemInfo.DefUnitPur = 2 Then
            KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_SubUnit).Value
        End If
        ' Unlike the sale branch, this matching uses the per-unit selection column rather than
        ' Unit. The matching list price becomes the net price for all units, and Qty is copied
        ' into the matching quantity column.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

        ' Runs the per-unit-selection Enter handling for the current row after the unit, price and
        ' quantity have been set.
        EnterKeyGrdTag_PerUnitSelection(KpGridW1.Grid.CurrentRow.Index)
    End If
    ' Fills the net price only when none is set yet, converting the main-unit list price to the
    ' selected unit. When the selected unit is the main unit, the list price is copied as is.
    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = Nothing Then
        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
            ' For the alt unit, an "alt/main" conversion type divides by ConFAU, and any other
            ' type multiplies. Example: list price 100 and ConFAU 10 give 10 for "alt/main" and
            ' 1000 otherwise.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Else
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
            ' For the sub unit, the order of ConFTypeSU decides the conversion. "sub/main" divides
            ' by ConFSU directly; "main/sub" multiplies by it. The "alt/sub" and "sub/alt" forms
            ' convert in two steps through the alt unit, steered by ConFTypeAU.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                ' Two-step cases first apply the alt conversion, then the sub conversion, to the
                ' stored intermediate value. Example: with ConFTypeAU "main/alt", a list price of
                ' 600, ConFAU 2 and ConFSU 3 give 600 × 2 = 1200, then 1200 × 3 = 3600.
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Else
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
            ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                ' For "sub/alt", the sub step divides by ConFSU when ConFTypeAU names either order
                ' of main and alt. Example: "alt/main" with 600, ConFAU 2 and ConFSU 3 gives 600 ÷
                ' 2 = 300, then 300 ÷ 3 = 100. Any other ConFTypeAU applies only the
                ' multiplication by ConFAU.
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Else
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
            ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
            End If
        End If
    End If
    ' Final recalculation of the current row, driven from the Qty column, once every dialog and
    ' default has been applied. The MC error path jumps past it.
    Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
Else

    ' Reached when the current column is not the item name or the name cell is empty. No item
    ' processing is done, and the process is only marked complete.
    tmptestEnter_ProcessComplete = True
    tmptestEnter_ProcessComplete = True
End If

2:


End Function
End Class
