Partial Public Class frmInventryVch
    ' Keys of the item list over the item grid (ListMasters), as the consumed grid's list handles them: F3 / Alt+C
    ' adds an item master and Alt+M / Ctrl+M modifies one (the list is then cut down to that item); Enter puts the
    ' chosen item on the current row and moves to the next visible numeric column (the net amount for a "N.A." unit).
    Private Async Function ListMasters_KeyDown_Task_Async(sender As Object, e As KeyEventArgs) As Task
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add Then Exit Function
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Function
            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(Master_F3)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt Or e.Control) And e.KeyCode = Keys.M Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify Then Exit Function
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Function
            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(Master_AltM)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Function
        End If
        Dim Row As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim NextCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i As Integer = NextCol + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(Row).Cells(i).Visible And grdTypes(i) = GrdTags.GrdTagInteger Then NextCol = i : Exit For
        Next
        EnterkeyForDllProcess = True
        CompInfo.EnterKey_GridList = True
        ListMasters.TextBox1.Text = ListMasters.LBI.ListBox1.Text
        Dim Msg As String = ""
        If ListMasters.TextBox1.Text = "" Then
            Msg = "No Item Found"
        ElseIf MasterStuctures.BlockMasterYesNo(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), InventryVchtype) Then
            Msg = Trim(ListMasters.TextBox1.Text) & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), InventryVchtype) & " )"
        End If
        If Msg <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Function
        End If
        KpGridW1.Grid.Rows(Row).Cells(GrdTag_ItmName).Value = ListMasters.TextBox1.Text
        tmpR1 = Row
        tmpEnterFromListMasters = True
        ListMasters_ItemToRow()
        GlobalVariables.tmptestEnter_ProcessComplete = True
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row).Cells(NextCol)
        If KpGridW1.Grid.Rows(Row).Cells(GrdTag_Unit).Value = "N.A." Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row).Cells(GrdTag_NetAmt)
        tmpEnterFromListMasters = False
        Application.DoEvents()
        KpGridW1.Focus()
        ListMasters.Visible = False
        ListMasters.TextBox1.Text = ""
        ListMasters.LBI.ListBox1.Items.Clear()
        loadGridChanges(Row, 0, False)
        Application.DoEvents()
        If vchData.SideWay_Itemcode <> vchData.GridInfo(Row).ItemCode Then ItemLst(vchData.GridInfo(Row).ItemCode)
    End Function

    ' The item named in ListMasters is entered on the current item-grid row (the item steps of
    ' GridColEnter_Item_Task, run for that item as if its name cell had been entered).
    Private Sub ListMasters_ItemToRow()
        tmpC1 = GrdTag_ItmName
        ItmFromListMasters = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
        ' The row's group, MRP, units and conversions, and the item's default unit (purchase side or sale side), as the
        ' twin form and the consumed grid fill them.
        Dim It As NewMasterService.udtMasterItem = ItmFromListMasters
        With KpGridW1.Grid.Rows(tmpR1)
            .Cells(GrdTag_PriceCategory).Value = "A"
            .Cells(GrdTag_ItemGRP).Value = It.UnderGrpName
            .Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(It.MainMRPPrice, 2)
            .Cells(GrdTag_MainUnit).Value = It.MainUnitName : .Cells(GrdTag_AltUnit).Value = It.AltUnitName : .Cells(GrdTag_SubUnit).Value = It.SubUnitName
            .Cells(GrdTag_ConFAU).Value = KPQuantityFormat(It.AltConFact, ConfInventoryVij.AltQtyDecimal)
            .Cells(GrdTag_ConFSU).Value = KPQuantityFormat(It.SubConFact, ConfInventoryVij.SubUnitDecimal)
            .Cells(GrdTag_ConFTypeAU).Value = If(It.AltConType = 0, It.AltUnitName & "/" & It.MainUnitName, It.MainUnitName & "/" & It.AltUnitName)
            .Cells(GrdTag_ConFTypeSU).Value = Choose(It.subConType + 1, It.SubUnitName & "/" & It.AltUnitName, It.AltUnitName & "/" & It.SubUnitName, It.SubUnitName & "/" & It.MainUnitName, It.MainUnitName & "/" & It.SubUnitName)
            Dim DefUnit As Long = If(Array.IndexOf(New Long() {2, 28, 32, 8, 6, 40, 41, 5, 31, 4, 39, 13, 27, 10}, InventryVchtype) >= 0, It.DefUnitPur, It.DefUnitSale)
            .Cells(GrdTag_Unit).Value = If(DefUnit = 1, It.AltUnitName, If(DefUnit = 2, It.SubUnitName, It.MainUnitName))
            .Cells(GrdTag_PerUnitSelection).Value = .Cells(GrdTag_Unit).Value
        End With
        ItemRow_MasterPrice(tmpR1, It)
        GridColEnter_Item_Task()
        ItmFromListMasters = Nothing
    End Sub

    ' Enter in the barcode box (POS barcode picking): the item whose name or alias was scanned, else the item of the
    ' scanned serial number, goes on the current row as a pick from the item list does; a serial number is then taken
    ' for the row (BarcodeSrno_Error / BarcodeSrno_setting: quantity 1 and its price).
    Private Sub txtItemBarcode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemBarcode.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Code As String = Trim(txtItemBarcode.TextBox1.Text)
        Dim SerialItem As Long = 0
        Dim ItemName As String = BarcodeItemName(Code, SerialItem)
        If ItemName = "" Then txtItemBarcode.TextBox1.Text = "" : Exit Sub
        Dim Row As Integer = KpGridW1.Grid.CurrentRow.Index
        ListMasters.TextBox1.Text = ItemName
        KpGridW1.Grid.Rows(Row).Cells(GrdTag_ItmName).Value = ItemName
        tmpR1 = Row
        tmpEnterFromListMasters = True
        ListMasters_ItemToRow()
        tmpEnterFromListMasters = False
        If SerialItem > 0 AndAlso Not BarcodeSrno_Error(Code, Row, 0, SerialItem) Then BarcodeSrno_setting(Code, Row, 0, SerialItem)
        txtItemBarcode.Visible = False
        KpGridW1.Focus()
        loadGridChanges(Row, 0, False)
    End Sub

    ' The item a scanned code names: an item name, an item alias, else the item of a serial number (SerialItem);
    ' "" after "No Item Found" when none.
    Private Function BarcodeItemName(ByVal Code As String, ByRef SerialItem As Long) As String
        Dim ItemName As String = If(C_MS.MasterName2Code(Code.Replace("'", "''"), 6, 0) > 0, Code, C_MS.MasterAlias2Name(Code.Replace("'", "''"), 6))
        If ItemName = "" Then
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ItemCode From ItemSerialNumer where SerialNo = ?", 1, Code)
            If Not Rs.EOF Then SerialItem = Rs.Fields("ItemCode").Value : ItemName = C_MS.MasterCode2Name(SerialItem)
        End If
        If ItemName = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        Return ItemName
    End Function

    ' F5: another series of this voucher type is picked in the series menu, and the voucher in hand moves to it (its
    ' series code, the series settings VchSer and the title). Closing the menu without a series changes nothing.
    Private Sub settingF5_changeSeries()
        SelectVchSeriesCode = 0
        Dim frm As New frmSeriesMenu
        frm.MasterVchType = InventryVchtype
        frm.ShowDialog(Me)
        frm.Dispose()
        If SelectVchSeriesCode = 0 Then Exit Sub
        tmpSeriescode = SelectVchSeriesCode
        tmpSeriesName = C_MS.MasterCode2Name(SelectVchSeriesCode)
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & tmpSeriesName
        VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        loadChanges(HeaderSeries_ChangeIndex)
    End Sub

    ' Save (cmdSave, run1 / run1_Consumed): the lines are read back from tran2 into vchData, the header is taken from
    ' the form as loadChanges keeps it (the sale / purchase type as its box shows it, also one picked there with the mouse, without its Enter), the series' auto round off is added, the warnings run (CheckWarning_BeforeSave) and the series' prompt before saving asks, the bill sundries are taken from
    ' BSunInfo (BSunInfoToVchData) and the voucher is saved through SaveInvVoucher, with its consumed lines for the consumed-items save and its optional fields (SaveOptFld). A saved modification closes the form, a new
    ' entry starts a blank voucher.
    Private Sub EnterSaveNew()
        SaveInvVch(False)
    End Sub
    Private Sub EnterSaveNew_Consumed()
        SaveInvVch(True)
    End Sub
    Private Sub SaveInvVch(ByVal WithConsumed As Boolean)
        If txtSaleType.ContainsFocus Then txtSaleType_Text_Validate(txtSaleType, EventArgs.Empty) ' a type picked in its list and saved from its box (F2) taxes the lines, as leaving the box does
        cvsetSTPT() ' each line's posting account: the item's own sales / purchase account specified in its master, else the type's
        If GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch And (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then MC_Setting() ' each line's stock account, for Accounting in Pure Inventory Vouchers
        SeriesAutoRoundOff()
        CvsetLoadDataFromInsertGrid(1000)
        If WithConsumed Then CvsetLoadDataFromInsertGrid_Consumed(1000)
        If vchData.GridInfo Is Nothing OrElse vchData.GridInfo(0).ItemCode = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Item Name S.No 1"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        For Each HeaderIndex As Integer In New Integer() {HeaderSeries_ChangeIndex, HeaderDate_ChangeIndex, HeaderVchNo_ChangeIndex, HeaderNarration1_ChangeIndex, HeaderNarration2_ChangeIndex, HeaderVchAmount_ChangeIndex, HeaderVchNetAmount_ChangeIndex, HeaderSalePurType_ChangeIndex}
            loadChanges(HeaderIndex)
        Next
        If txtParty.Visible Then loadChanges(HeaderParty_ChangeIndex)
        If txtMatCent.Visible Then loadChanges(HeaderMatCentre_ChangeIndex)
        If Not SettleVoucher() Then Exit Sub
        If CheckWarning_BeforeSave() = False Then Exit Sub
        If Not SeriesAskSave() Then Exit Sub
        cmdSave.Enabled = False
        vchData.VchAmount = vchData.VchNetAmt
        BSunInfoToVchData()
        vchData.UserName = CurrentUser
        OrderRef_AutoCreate()
        BillRef_AutoCreate()
        JobWorkTransfer_Details()
        Dim VchCode As Long = SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        cmdSave.Enabled = True
        ' 0: a question of the save was answered No, and the voucher stays in the form unsaved.
        If VchCode = 0 Then Exit Sub
        JobWorkTransfer_Save(VchCode)
        SaveOptFld(VchCode)
        If WithConsumed Then SaveData.SaveInvVoucherConsumed(vchData, InventryVchtype, VchCode)
        PrintAfterSave(VchCode)
        EMailAfterSave(VchCode)
        EWayEInvAfterSave(VchCode)
        If ModVchCode > 0 Then
            Me.Close()
        Else
            NewBlankVchSetting()
            SetAutoVchNo()
            txtDateNepali.Focus() ' the next voucher's header is walked from its date, as the first one's (sale type)
        End If
    End Sub

    ' The item named in ListMastersConsumed is entered on the current consumed-grid row: the row gets the item's
    ' group, MRP, units, conversions, default purchase unit and purchase price, its code goes into
    ' vchData.GridInfoConsumed and the row is stored in tran2.
    Private Sub ListMastersConsumed_ItemToRow()
        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        Dim ItemName As String = ListMastersConsumed.TextBox1.Text
        If ItemName = "" Then Exit Sub
        Dim ItemCode As Long = C_MS.MasterName2Code(ItemName, 6)
        Dim It As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ItemCode, ItemName, True, vchData.Party, vchData.VchType, vchData.VchDate)
        vchData.GridInfoConsumed(tmpR1).ItemCode = ItemCode
        With KpGridConsumed.Grid.Rows(tmpR1)
            .Cells(GrdTag_ItmName).Value = ItemName
            .Cells(GrdTag_PriceCategory).Value = "A"
            .Cells(GrdTag_ItemGRP).Value = It.UnderGrpName
            .Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(It.MainMRPPrice, 2)
            .Cells(GrdTag_MainUnit).Value = It.MainUnitName
            .Cells(GrdTag_AltUnit).Value = It.AltUnitName
            .Cells(GrdTag_SubUnit).Value = It.SubUnitName
            .Cells(GrdTag_ConFAU).Value = KPQuantityFormat(It.AltConFact, ConfInventoryVij.AltQtyDecimal)
            .Cells(GrdTag_ConFSU).Value = KPQuantityFormat(It.SubConFact, ConfInventoryVij.SubUnitDecimal)
            .Cells(GrdTag_ConFTypeAU).Value = If(It.AltConType = 0, It.AltUnitName & "/" & It.MainUnitName, It.MainUnitName & "/" & It.AltUnitName)
            Select Case It.subConType
                Case 0 : .Cells(GrdTag_ConFTypeSU).Value = It.SubUnitName & "/" & It.AltUnitName
                Case 1 : .Cells(GrdTag_ConFTypeSU).Value = It.AltUnitName & "/" & It.SubUnitName
                Case 2 : .Cells(GrdTag_ConFTypeSU).Value = It.SubUnitName & "/" & It.MainUnitName
                Case 3 : .Cells(GrdTag_ConFTypeSU).Value = It.MainUnitName & "/" & It.SubUnitName
            End Select
            Select Case It.DefUnitPur
                Case 1 : .Cells(GrdTag_Unit).Value = It.AltUnitName
                Case 2 : .Cells(GrdTag_Unit).Value = It.SubUnitName
                Case Else : .Cells(GrdTag_Unit).Value = It.MainUnitName
            End Select
            .Cells(GrdTag_PerUnitSelection).Value = .Cells(GrdTag_Unit).Value
            .Cells(GrdTag_FreeMU).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            .Cells(GrdTag_FreeAU).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            .Cells(GrdTag_FreeSU).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If Val(.Cells(GrdTag_MainQty).Value) = 0 Then .Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If Val(.Cells(GrdTag_AltQty).Value) = 0 Then .Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
            If Val(.Cells(GrdTag_SubQty).Value) = 0 Then .Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
            .Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(It.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
            .Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(It.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
        End With
        UpdateRowSetting_Consumed(tmpR1, GrdTag_ItmName)
    End Sub

    ' BOM quantity entered (or refreshed after the BOM's stock rows were written): the consumed grid gets the raw
    ' items of a manufacturing BOM (master type 15) for that quantity, and the consumed rows are worked out again.
    Private Sub txtBomQty_Validated(sender As Object, e As EventArgs) Handles txtBomQty.Validated
        Dim BomType As Long
        If Len(txtBomList.TextBox1.Text) = 0 OrElse Val(txtBomQty.TextBox1.Text) <= 0 Then Exit Sub
        C_MS.MasterBOMName2Code(txtBomList.TextBox1.Text, BomType)
        If BomType <> 15 Then Exit Sub
        Dim FirstRow As Integer = 0
        F4BomSetting_consumed(txtBomList.TextBox1.Text, FirstRow, Val(txtBomQty.TextBox1.Text))
        loadGridChanges_Consumed(0, 0, True)
    End Sub

    ' A blank voucher in the form (after a save, before another voucher is loaded): this form's working rows go from
    ' the temp tables, the lines' descriptions start blank, the grids are emptied (BlankGrid) and vchData starts again with empty lines for the series
    ' and date in hand; the voucher number, narrations, sale type and tax summary are cleared.
    Private Sub NewBlankVchSetting()
        For Each T As String In New String() {"tran2", "LabourCharges", "TrackFinishGoods", "VchTransport", "vchgatepassref", "JobCard", "GSTSummary", "AdvanceGSTSummary",
                                              "VchItemSerialNumer", "vchOpenRefSetting", "FGParameterDetails", "VchItemMRPWiseDetails", "MasterBundle", "VchBatchDetails",
                                              "VchItemParameterDetails", "BSunInfo", "TDS", "TCS", "TranCostCenter", "MatIssRecRef", "VchMatIssRecRef", "VchItemRef",
                                              "VchItemRef2", "BundleUID", "VchJobDetails", "VchBundleParameterDetails", "VchBinItem", "AddFldInfo", "VchAccountCheck"}
            TmpQuery("Delete from " & T & " where FormID = ?", FormID)
        Next
        For i As Integer = 0 To 999
            ReDim tmpUdtVchInfo(i).ItemDesc(20)
        Next
        BlankGrid()
        Dim VchDate As Date = vchData.VchDate
        Dim Shown As InventryVoucherUDT.TranSaleVchHeaderDetails = vchData
        vchData = New InventryVoucherUDT.TranSaleVchHeaderDetails
        ReDim vchData.GridInfo(999)
        ReDim vchData.GridInfoWorkOrder(999)
        ReDim vchData.GridInfoConsumed(999)
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = VchDate
        vchData.VchDualDate = VchDate
        ' the location and party still shown stay the new voucher's, as their entry set them (line locations, posting, the party's price-list choices)
        vchData.MatCent = Shown.MatCent : vchData.Party = Shown.Party : vchData.Rectype = Shown.Rectype : vchData.RectypeAdjustID = Shown.RectypeAdjustID
        vchData.ItemSrnoPriceLst = Shown.ItemSrnoPriceLst : vchData.BatchPriceLst = Shown.BatchPriceLst : vchData.ParameterPriceLst = Shown.ParameterPriceLst : vchData.ItemMultiPriceLst = Shown.ItemMultiPriceLst : vchData.MRPWisePriceLst = Shown.MRPWisePriceLst
        SavedType_Text_Change(Nothing, Nothing) ' the mode and type shown stay the new voucher's
        ModVchCode = 0
        txtVchNo.TextBox1.Text = ""
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        MasterStuctures.udtTransport = Nothing ' the transport dialog starts empty, as for the window's first voucher
        If txtSaleType.Visible Then txtSaleType.TextListBefore = "" : txtSaleType.TextBox1.Text = "" : txtSaleType.ListBox1.Text = ""
        LoadListGstDetails()
        UpdateFormTotalLabel(True)
    End Sub
End Class
