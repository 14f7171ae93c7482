' Handles the Enter step on a voucher grid row's item column. When the row has an item name, it
' runs a fixed chain of optional modal dialogs: price list, last transactions, item group, item
' cost centre, MRP, posting ledger, multi-line additional fields and item descriptions. Each is
' gated by the voucher type code and by series or inventory settings. Data goes to each dialog
' through shared fields or its properties before ShowDialog and is read back after it returns,
' before Dispose. Totals returned by the field and description dialogs are written into the cell
' named by a configured target string and then recalculated; the CompInfo Enter-key flags,
' EnterkeyForDllProcess and tmptestEnter_ProcessComplete record the step's progress.
Imports System.Drawing.Graphics
Imports System.Threading
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared without a return type and never assigns its own name, so any caller receives
    ''' Nothing; all of its effects land on grid cells, vchData, shared fields and flags. The blocks
    ''' run strictly in the order written, so a later block sees what earlier dialogs put into the
    ''' row; for example, the cost centre and stock label are settled before the MRP dialog opens.
    ''' The only early return is the cost-centre validation, which skips every later block.
    ''' </summary>
    Private Function GridColEnter_Item()

        ' These CompInfo flags are global and are set before any dialog opens. Individual blocks
        ' below switch EnterKey_NotValid to False while their own dialog is shown and, for the MRP
        ' dialog, back to True afterwards, so its value at any moment depends on how far the chain
        ' has got.
        CompInfo.EnterKey_GridList = True
        CompInfo.EnterKey_NotValid = True
        CompInfo.EnterKey_GridList = True
        ' tmpR1 is not a local; it is captured once from the current row and is the row index used
        ' for nearly every cell read and write below, and for the row-indexed arrays
        ' udtAddFieldMultiple_Details, tmpUdtVchInfo and vchData.GridInfo.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        ' Starts False on every entry; the posting-ledger block is the only place that sets it
        ' back to True, so after this method it is True only when that dialog was shown.
        EnterkeyForDllProcess = False
        ' Len of an empty or Nothing cell value is 0, so a row with no item name skips the whole
        ' chain and falls straight through to setting tmptestEnter_ProcessComplete to True.
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value) > 0 Then
            Dim Addfld As Integer
            Dim tmpBillCode As Long
            Dim i As Integer
            Dim tmpSalePricemode As Boolean
            ' Marks the voucher as sale-priced when its type is VchType.sale or one of the listed
            ' numeric codes. Because this test is checked before the purchase ElseIf, codes that
            ' appear in both lists (40, 41, 5 and 31) always take this sale branch; for example
            ' type 40 gives True here and never reaches the purchase price-list dialog, even when
            ' the sale multi-price setting is off and nothing is shown.
            tmpSalePricemode = (InventryVchtype = VchType.sale Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3)
            If tmpSalePricemode = True Then
                ' The sale price-list dialog opens only when multi-price lists are enabled, option
                ' 1 is chosen and the price-name column is hidden, so the user picks a price list
                ' here instead of in the grid.
                If (GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False) Then
                    ' The dialog is seeded from the row's ItemMultiPriceLst cell; SalePurType
                    ' tells it which kind of price list to present.
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    frmVchMultiPriceLst.SalePurType = 9 'C_Sale
                    frmVchMultiPriceLst.ShowDialog(Me)
                    ' After the dialog closes, the ItemMultiPriceLst cell is overwritten with the
                    ' selected index from the dialog's list box, so the cell changes from whatever
                    ' it held before to a plain index.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    ' The index is copied into this form's own list box and the price name is
                    ' taken from that box's Text, so this form's list must hold the same entries
                    ' in the same order as the dialog's; an index of -1 leaves no selection and
                    ' the name becomes that box's current text.
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    ' The price category is recalculated after both the index and the name cells
                    ' are updated, and before the dialog is disposed.
                    changeItemPriceCategory()
                    ' The form is used through its default instance; once disposed, the next
                    ' reference creates a fresh instance, so each Enter starts the dialog with new
                    ' state.
                    frmVchMultiPriceLst.Dispose()
                End If
            ElseIf InventryVchtype = VchType.Purchase Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or _
            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or _
            InventryVchtype = 39 Or _
            InventryVchtype = 13 Or InventryVchtype = 27 Or (InventryVchtype = 10 And KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False) Then
                ' Purchase-type vouchers take this branch only when the sale test above was False.
                ' Code 10 qualifies only while the price-name column is hidden, whereas every
                ' other listed code enters regardless of column visibility, and the dialog then
                ' opens only when the purchase multi-price setting is on with option 1.
                If (GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1) Then
                    ' Cleared only on this purchase path before its dialog. It stays False until
                    ' the end of the method sets it True, and it remains False if the cost-centre
                    ' validation exits early.
                    tmptestEnter_ProcessComplete = False
                    frmVchMultiPriceLst.ItemMultiPriceLst = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value
                    ' Unlike the sale branch's code 9, code 2 is passed here; the rest of the
                    ' exchange mirrors the sale branch: the index is written back, the name is
                    ' taken from this form's list, the category is recalculated and then the form
                    ' is disposed.
                    frmVchMultiPriceLst.SalePurType = 2
                    frmVchMultiPriceLst.ShowDialog(Me)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    changeItemPriceCategory()
                    frmVchMultiPriceLst.Dispose()
                End If
            End If
            ' Shows recent transactions of the current item with the voucher's party, but only for
            ' plain sale vouchers; Itm must already describe the row's item and vchData.Party the
            ' chosen party, since both are read as they stand.
            If ConfInventoryVij.ShowLastTransactionDuringSale = True And InventryVchtype = VchType.sale Then
                frmTranList.tmpVchtype = VchType.sale
                ' The count of entries comes from the same ShowLastSaleNumberLastVch setting on
                ' both the sale and the purchase paths.
                frmTranList.NoofEntryShow = ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = Itm.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' The purchase variant also covers code 13, but always passes VchType.Purchase as the
            ' list type, so a code-13 voucher sees purchase history.
            If ConfInventoryVij.ShowLastTransactionDuringPurchase = True And (InventryVchtype = VchType.Purchase Or InventryVchtype = 13) Then
                frmTranList.tmpVchtype = VchType.Purchase
                frmTranList.NoofEntryShow = ConfInventoryVij.ShowLastSaleNumberLastVch
                frmTranList.tempItemCode = Itm.MasterCode
                frmTranList.tempPartyCode = vchData.Party
                frmTranList.ShowDialog(Me)
                frmTranList.Dispose()
            End If
            ' The item group is shown in a dialog only when the series asks for it and the group
            ' cell is hidden; the dialog receives the cell value as label text and returns nothing
            ' to the row.
            If VchSer.ShowItemGrp = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Visible = False Then
                frmVchItemGrp.Label1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value
                frmVchItemGrp.ShowDialog(Me)
                frmVchItemGrp.Dispose()
            End If
            ' Item-level cost-centre entry runs only when multi-godown and item-level cost centres
            ' are both enabled, the cost-centre cell is hidden and the voucher type is not 5. All
            ' four tests are evaluated because VB And does not short-circuit.
            If InventryVchtype <> 5 And GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Visible = False Then
                CompInfo.EnterKey_NotValid = False
                ' tmpItemMCCode is the shared value the dialog works with. It is seeded with the
                ' code of the name now in the cell, and tmpMC_Code gets the same starting value,
                ' so a dialog closed without a change leaves the row's existing cost centre in
                ' place.
                tmpItemMCCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value, MasterType.CostCentre)
                tmpMC_Code = tmpItemMCCode
                ' The dialog receives the item's code (looked up from the row's item name) and the
                ' current stock label text.
                frmVchItemMC.GridItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, 6)
                frmVchItemMC.GridItemStockLabel = lblStk.Text
                frmVchItemMC.ShowDialog(Me)
                frmVchItemMC.Dispose()
                ' A cost-centre code of 0 after the dialog fails validation only when the separate
                ' cost-centre text box is also hidden and the cell is empty; with either of those
                ' present, a 0 code continues into the assignments below.
                If tmpItemMCCode = 0 Then
                    If txtMatCent.Visible = False And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = Nothing Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' VB evaluates + before &, so the message shows the 1-based row number:
                        ' row index 2 gives "MC Name Not Valid in Item S.No 3".
                        frmMsgOk.lblMsg.Text = "MC Name Not Valid in Item S.No " & tmpR1 + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' Before returning, the save and quit buttons and the form are re-enabled
                        ' and focus goes back to the grid. Because the method returns here, no
                        ' later dialog runs and tmptestEnter_ProcessComplete keeps its earlier
                        ' value instead of becoming True.
                        cmdSave.Enabled = True
                        cmdQuit.Enabled = True
                        KpGridW1.Focus()
                        Me.Enabled = True
                        Exit Function
                    End If
                End If
                ' All three paths store the chosen code in four places: the grid cell (as a name),
                ' tmpMC_Code, vchData.GridInfo(tmpR1).MatCentCode and a cost-centre text box. They
                ' differ only in which text box receives the name, and therefore which one the
                ' balance lookup reads.
                If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                    tmpMC_Code = tmpItemMCCode
                    vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                    txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                    ' The balance is fetched for the row's item at the voucher date. The
                    ' cost-centre code passed in comes from converting the text box name back into
                    ' a code, and ModVchCode is passed as the last argument.
                    getBal = C_MS.GetStk_Balance(Itm.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.CostCentre), vchData.VchDate, ModVchCode)
                Else
                    ' Type 8 is the only case that fills txtMatCent2 and takes the balance from
                    ' it; every other type that reaches here uses txtMatCent.
                    If InventryVchtype <> 8 Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                        tmpMC_Code = tmpItemMCCode
                        vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                        txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                        getBal = C_MS.GetStk_Balance(Itm.MasterCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.CostCentre), vchData.VchDate, ModVchCode)
                    Else
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
                        tmpMC_Code = tmpItemMCCode
                        vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
                        txtMatCent2.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
                        getBal = C_MS.GetStk_Balance(Itm.MasterCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterType.CostCentre), vchData.VchDate, ModVchCode)
                    End If
                End If
                ' When MRP-wise details are on for an MRP-wise item, the label shows the balance,
                ' two spaces and the row's MRP. GetGridMRP receives the 1-based row number, so
                ' current row index 0 passes 1.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails And Itm.MRPWise Then
                    lblStk.Text = getBal.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = getBal.StkBalanceString & "  "
                End If
                ' Called with the row's item code after the cost centre and stock label are
                ' settled.
                ItemLst(Itm.MasterCode)
                ' The label is only ever made visible here, never hidden, and only for
                ' stock-maintained items when the current-balance setting is on.
                If Itm.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
                    lblStk.Visible = True
                End If
            End If
            ' A missing MRP is defaulted from the item master before the MRP dialog can open.
            ' Under VB's late-bound comparison an empty string also equals Nothing, so a blank
            ' cell is filled as well.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = Itm.MainMRPPrice
            End If
            ' The MRP dialog opens only when the series asks for MRP input and the MRP cell is
            ' hidden. tmpItemMRP is seeded from the cell, the dialog gets the row index and this
            ' form's FormID, and the shared value is read back afterwards.
            If VchSer.InputItmMRP = True And KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Visible = False Then
                CompInfo.EnterKey_NotValid = False
                CompInfo.EnterKey_GridList = True
                tmpItemMRP = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value
                frmVchItemMrp.ItemSrno = tmpR1
                frmVchItemMrp.FormID = FormID
                frmVchItemMrp.ShowDialog(Me)
                frmVchItemMrp.Dispose()
                ' Restores EnterKey_NotValid to True after the MRP dialog, unlike the cost-centre
                ' and posting-ledger blocks, which leave it False.
                CompInfo.EnterKey_NotValid = True
                ' Whatever the dialog left in tmpItemMRP becomes the cell value, so an unchanged
                ' dialog writes back the starting MRP.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = tmpItemMRP
            End If
            ' Empty notional percentage and amount cells are set to 0, so later arithmetic on this
            ' row reads numbers instead of Nothing.
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = 0
            End If
            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = Nothing Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = 0
            End If
            ' The posting-ledger dialog opens only when the item allows a special sales account
            ' but SpcSalesAcc itself is False. The seed is the ledger code of the name in the
            ' AccountPost cell, and the cell is rewritten from the code the dialog leaves in
            ' tmpItemPostAccCode.
            If Itm.SpcSalesAccYesNo = True And Itm.SpcSalesAcc = False Then
                EnterkeyForDllProcess = False
                CompInfo.EnterKey_NotValid = False
                tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, MasterType.Ledger)
                tmpPostAcc_Code = tmpItemPostAccCode
                frmVchItemAccPost.GridItemCode = Itm.MasterCode
                frmVchItemAccPost.ShowDialog(Me)
                frmVchItemAccPost.Dispose()
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = MasterCode2Name(tmpItemPostAccCode)
                tmpPostAcc_Code = tmpItemPostAccCode
                ' This is the only place in the method that sets EnterkeyForDllProcess to True,
                ' after the posting dialog has closed and the cell is updated.
                EnterkeyForDllProcess = True
            End If
            ' VB And binds tighter than Or, so the dialog opens either for a PickItemInfo 2 item
            ' when additional fields are shown in the item master, or for any item when they are
            ' not. All three cases also need at least one multi-line field enabled on the series;
            ' for example, PickItemInfo 0 with ShowInItmMaster False and two fields enters.
            If Itm.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True _
            Or VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False Then
                CompInfo.EnterKey_NotValid = False
                ' The dialog titles depend on PickItemInfo 0, 1 or 2; any other value leaves both
                ' labels unchanged.
                If Itm.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf Itm.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf Itm.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If
                ' The dialog gets the row index, the number of description fields (taken from the
                ' description-field configuration, not the additional-field one) and the
                ' description character limit.
                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                ' tmpNotReure is set only for PickItemInfo 2 and is never set to False here.
                If Itm.PickItemInfo = 2 Then
                    frmAddFldMultiple.tmpNotReure = True
                End If

                ' The row's working copy is cleared, then rebuilt from the saved row data one
                ' element at a time with ReDim Preserve. Three source entries grow it to indexes 0
                ' to 2. Only the three numbers and CopyToResult are copied, and when the source is
                ' not an array (for example Nothing) the working copy stays Nothing.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing
                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then
                    For i = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(i)
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(i).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).CopyToResult
                    Next i
                End If
                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                ' Passes the voucher series code to the dialog.
                frmAddFldMultiple.tmpSeries = tmpSeriescode

                frmAddFldMultiple.ShowDialog(Me)
                ' OKButtonClickYes is read before Dispose. On cancel, only the dialog is disposed:
                ' vchData and the grid are left as they were, while the edited working copy in
                ' udtAddFieldMultiple_Details remains.
                If frmAddFldMultiple.OKButtonClickYes = False Then
                    frmAddFldMultiple.Dispose()
                Else
                    frmAddFldMultiple.Dispose()
                    ' Both calls run before any total is pushed into the cells, so the TotalAdd,
                    ' TotalCopy and TotalCountSrno values read below are those present after
                    ' loadGridAddField and InsertGridAddFeildChanges have run for this row.
                    loadGridAddField(tmpR1, 0)
                    InsertGridAddFeildChanges(tmpR1)
                    ' For a PickItemInfo 2 item with one additional field, that field's
                    ' ValueThrough names the grid column that receives TotalAdd1. Only exact
                    ' matches of the listed strings write anything, so an unrecognised target
                    ' leaves the row unchanged.
                    If Itm.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                        ' The first and only field is at index 0.
                        Addfld = 0
                        ' A "Main Qty" target writes two cells: Qty with two-decimal currency
                        ' formatting and MainQty with the configured quantity decimals. For
                        ' example, TotalAdd1 of 12.5 with QtyDecimal 3 goes through
                        ' KPQuantityFormat(12.5, 3) for MainQty.
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)

                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        ' A "Net Price" target fills both NetPriceMU and NetPriceAllUnit with the
                        ' same total; "Item List Price" and "Main Price" both write ListPriceMU.
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        ' "Amount" and "Net Amount" both land in NetAmt with the currency decimal
                        ' places; quantity targets use KPQuantityFormat with their unit's
                        ' decimals, while price and amount targets use KPCurrencyFormat.
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        ' After the value is written, the matching column is recalculated for the
                        ' row. A "Main Qty" target recalculates both Qty and MainQty, and "Net
                        ' Price" recalculates NetPriceAllUnit only.
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)

                    End If
                    ' With two fields, the first field's TotalAdd1 is written and recalculated
                    ' before the second field's TotalAdd2 is written. If both fields name the same
                    ' target, the second value is the one left in the cell.
                    If Itm.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)

                        ' The second field maps TotalAdd2 through the same target names; list,
                        ' main, alt and sub prices are formatted with two decimals here rather
                        ' than ItemPriceDecimal.
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)

                        ' Addfld is still 0, its default, on this two-field path, so this reruns
                        ' the first field's recalculation after the second field's value has been
                        ' written and recalculated.
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                        If VchSer.udtMasterConfigAddFld.AFields(Addfld).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    ' With three fields, TotalAdd1, TotalAdd2 and TotalAdd3 go to the targets
                    ' named by fields 0, 1 and 2 in that order, each followed by its
                    ' recalculation, so a later field overrides an earlier one that shares a
                    ' target.
                    If Itm.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        ' In this three-field block, the quantity and list or net price
                        ' recalculations receive tmpR1 as the row argument, while the remaining
                        ' ones receive 0.
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)


                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                        ' The third field follows the same target table using TotalAdd3.
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' When the series has a special formula, its combined result TotalCopy goes to
                    ' the single target named by FormulaStringThrough. This happens after any
                    ' per-field totals, so it wins where both name the same cell.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.AltQtyDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.SubUnitDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)

                        ' The sub-unit price is rederived by comparing the conversion-type cell
                        ' with unit names joined by "/". For example, with SubUnit "PCS" and Unit
                        ' "BOX", a ConFTypeSU of "PCS/BOX" takes the first branch: ListPriceAU ×
                        ' AltQty / SubQty, so 40 × 3 / 12 = 10. A SubQty of 0 makes this Double
                        ' division return Infinity, or NaN if the numerator is 0, and that value
                        ' is passed to KPCurrencyFormat.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' AltUnit/SubUnit multiplies the alt price by the conversion factor:
                            ' 40 × 0.5 = 20.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' Unit/SubUnit uses the same alt price × AltQty / SubQty formula as
                            ' the first branch.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                        Else
                            ' Any other conversion type divides the alt price by the factor: 40 /
                            ' 8 = 5. A factor of 0 gives Infinity.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        End If
                        ' The amount is set from sub quantity × sub price.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' The next assignment replaces that amount with NetPriceAllUnit × Qty, for
                        ' example 20 × 6 = 120, rounded to CurrencyDecimalPlace, so this product
                        ' is the value the cell keeps.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' AfterDiscount is copied from ListPriceMU as it stands after the formula
                        ' target was applied.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value

                        ' The formula target's column is recalculated only after the sub price,
                        ' amount and after-discount cells are set, so the recalculation starts
                        ' from those values.
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' A second pass on the same target runs GridEditCalculate, so each formula
                    ' target goes through GridCellEditCalculate first and then GridEditCalculate.
                    If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then Call GridEditCalculate(GrdTag_Qty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then Call GridEditCalculate(GrdTag_MainQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then Call GridEditCalculate(GrdTag_AltQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then Call GridEditCalculate(GrdTag_SubQty, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then Call GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then Call GridEditCalculate(GrdTag_DisAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then Call GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then Call GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then Call GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)

                    End If

                    ' A positive serial-number count from the dialog overrides the quantity named
                    ' by SetCountSrNo, for PickItemInfo 0 or 2 only. It runs after the formula, so
                    ' it replaces a formula-set quantity. For example, TotalCountSrno 5 with "Sub
                    ' Qty" writes 5 with SubUnitDecimal, then runs both recalculations; a count of
                    ' 0 changes nothing.
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.AltQtyDecimal)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.SubUnitDecimal)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then Call GridEditCalculate(GrdTag_Qty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then Call GridEditCalculate(GrdTag_MainQty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then Call GridEditCalculate(GrdTag_AltQty, 0, False)
                    If (Itm.PickItemInfo = 2 Or Itm.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then Call GridEditCalculate(GrdTag_SubQty, 0, False)
                    ' Pauses the form's thread for 10 ms after the OK path of the additional-field
                    ' dialog.
                    Thread.Sleep(10)
                End If
            End If
            ' Resized without Preserve to 21 elements (indexes 0 to 20) each time a named item
            ' passes through, whether or not the description dialog opens, so earlier contents are
            ' discarded.
            ReDim udtVchItemDesFld(20)

            ' Same And-before-Or grouping as the additional-field test: PickItemInfo 1 items
            ' qualify when description fields show in the item master, and any item qualifies when
            ' they do not. Both cases also need description fields and ItmDescription enabled on
            ' the series.
            If Itm.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True _
            Or VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False Then
                ' The description dialog opens only while the Save button is enabled. When Save is
                ' disabled, the row settings update and formula application below still run on
                ' whatever tmpUdtVchInfo already holds.
                If cmdSave.Enabled = True Then

                    ' Unlike the other dialogs, this one runs with EnterKey_NotValid set to True.
                    CompInfo.EnterKey_NotValid = True
                    CompInfo.EnterKey_GridList = True

                    frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                    frmVchItemDesc.tmpItemGridSrno = tmpR1
                    frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                    frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                    If Itm.PickItemInfo = 1 Then
                        frmVchItemDesc.tmpNotReure = True
                    End If
                    If Itm.PickItemInfo = 0 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf Itm.PickItemInfo = 1 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf Itm.PickItemInfo = 2 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If
                    ' The dialog receives the whole series settings object rather than single
                    ' values.
                    frmVchItemDesc.VchSer = VchSer
                    ' The twenty saved descriptions are staged into the row's working array with a
                    ' zero-based offset, so Desc7 goes to ItemDesc(6); ItemDesc for this row must
                    ' already have at least 20 elements.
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
                    ' Cleared after the dialog closes; it returns to True only at the end of the
                    ' method.
                    tmptestEnter_ProcessComplete = False
                    frmVchItemDesc.Dispose()
                    ' The values are copied back into the saved row unconditionally. There is no
                    ' OK-flag check as with the additional-field dialog, so whatever the dialog
                    ' leaves in tmpUdtVchInfo becomes the row's twenty descriptions.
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
                ' Runs whenever the description condition holds, whether or not the dialog was
                ' shown.
                UpdateRowSetting(tmpR1, 0, 0)

                ' For PickItemInfo 1 items, up to three description formula results (TotalCopy,
                ' TotalCopy2, TotalCopy3) go to the targets named by FormulaStringThrough, 2 and
                ' 3, in that order. Each is written, then recalculated through
                ' GridCellEditCalculate and GridEditCalculate, before the next is written.
                If Itm.PickItemInfo = 1 Then
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    ' "List Price" is a description-only target that fills ListPriceAllUnit and
                    ' RatePerUnit. The recalculation lists that follow have no entry for it, so
                    ' those two cells are written without a matching recalculation call.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' Cell-level recalculation of the first formula target runs first, then the
                    ' grid-level pass on the same target.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then Call GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Qty" Then Call GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty" Then Call GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Qty" Then Call GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Item List Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Price" Then Call GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Disc. 1" Then Call GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Markup 1" Then Call GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Main Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Price" Then Call GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Sub Price" Then Call GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Net Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)

                    ' The second description formula repeats the same write-then-recalculate
                    ' sequence using TotalCopy2.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy2, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then Call GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Qty" Then Call GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Qty" Then Call GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Qty" Then Call GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Item List Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Price" Then Call GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Disc. 1" Then Call GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Markup 1" Then Call GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Main Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Alt Price" Then Call GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Sub Price" Then Call GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough2 = "Net Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)

                    ' The third uses TotalCopy3; when targets overlap, it is the last writer and
                    ' therefore the value kept.
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, 2)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpUdtVchInfo(tmpR1).TotalCopy3, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then Call GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Qty" Then Call GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Qty" Then Call GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Qty" Then Call GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Item List Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Price" Then Call GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Disc. 1" Then Call GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Markup 1" Then Call GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Main Price" Then Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Alt Price" Then Call GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Sub Price" Then Call GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigDesFld.FormulaStringThrough3 = "Net Amount" Then Call GridEditCalculate(GrdTag_NetAmt, 0, False)

                    ' After all three description formulas, the sub-unit price is rederived from
                    ' the conversion type, the same way as in the additional-field path: for
                    ' example ListPriceAU 40, AltQty 3, SubQty 12 gives 10 for a SubUnit/Unit
                    ' type.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    End If
                    ' NetAmt is first sub quantity × sub price and is then replaced by
                    ' NetPriceAllUnit × Qty, rounded to CurrencyDecimalPlace.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' AfterDiscount takes ListPriceMU as left by the description formulas.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                End If
            End If
        End If
        ' Reached on every path except the cost-centre validation exit, including a row with no
        ' item name, so True means the Enter step ran to completion.
        tmptestEnter_ProcessComplete = True
    End Function
End Class
