Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ' Item put into the current row of the main grid by code (pending orders, BOM, F4, job lists): the name in
    ' ListMasters is filled into the row as a pick from the item list does (LoadNewItem_Grid_C..F from Itm, then
    ' the item-column step without editing, which reads vchData.GridInfo(tmpR1).ItemCode).
    Private Sub FillItemRow_FromList()
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        tmpListItmName = ListMasters.TextBox1.Text
        If tmpListItmName = "" Then Exit Sub
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value = tmpListItmName
        tmpListItmCode = C_MS.MasterName2Code(tmpListItmName, 6)
        vchData.GridInfo(tmpR1).ItemCode = tmpListItmCode
        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate)
        LoadNewItem_Grid_C()
        LoadNewItem_Grid_D()
        LoadNewItem_Grid_E()
        LoadNewItem_Grid_F()
        GridColEnter_Item_WithoutEdit_Async()
    End Sub

    Private Sub ListMaster_Select()
        FillItemRow_FromList()
    End Sub
    Private Sub ApplyListMasterSelection()
        FillItemRow_FromList()
    End Sub
    Private Sub ExecuteFunctionMiddle()
        FillItemRow_FromList()
    End Sub
    Private Sub sbListMasters_SetText()
        FillItemRow_FromList()
    End Sub
    Private Sub KeyEvent_F2_UCPItemCode()
        FillItemRow_FromList()
    End Sub

    ' Same for the consumed-items grid: the row gets the item's group, MRP, units, conversions, default unit and
    ' purchase price, its code goes into vchData.GridInfoConsumed and the row is stored in tran2.
    Private Sub FillItemRow_Consumed(ByVal ItemName As String)
        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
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
            If It.AltConType = 0 Then
                .Cells(GrdTag_ConFTypeAU).Value = It.AltUnitName & "/" & It.MainUnitName
            Else
                .Cells(GrdTag_ConFTypeAU).Value = It.MainUnitName & "/" & It.AltUnitName
            End If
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

    Private Sub FillItemRow_ConsumedFromList()
        FillItemRow_Consumed(ListMastersConsumed.TextBox1.Text)
    End Sub
    Private Sub loadBatch()
        FillItemRow_Consumed(ListMastersConsumed.TextBox1.Text)
    End Sub
    Private Sub fillVch()
        FillItemRow_Consumed(ListMastersConsumed.TextBox1.Text)
    End Sub
    ' BOM lines: the caller holds the line's item name in tmpProcessItemName for this call.
    Private Sub FillItemRow_ConsumedBomItem()
        FillItemRow_Consumed(tmpProcessItemName)
    End Sub

    ' F7: the row above is repeated into the current row and stored, so the reload from tran2 that follows sees it.
    Private Sub f7GridSetting()
        Dim r As Integer = KpGridW1.Grid.CurrentRow.Index
        If r = 0 Then Exit Sub
        For c As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Rows(r).Cells(c).Value = KpGridW1.Grid.Rows(r - 1).Cells(c).Value
        Next
        vchData.GridInfo(r).ItemCode = vchData.GridInfo(r - 1).ItemCode
        UpdateRowSetting(r, 0, 0)
    End Sub

    ' Enter on the unit column: the chosen unit becomes the price unit, the row is recalculated and stored, and the
    ' cursor goes to the next visible input column (the caller skips its own advance).
    Private Sub EnterKeyGrdTag_Unit()
        Dim r As Integer = KpGridW1.Grid.CurrentRow.Index
        KpGridW1.Grid.Rows(r).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_Unit).Value
        ListPriceOn.Visible = False
        Update_GridValues(r, GrdTag_Qty, False, True, True, False)
        For c As Integer = GrdTag_Unit + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(r).Cells(c).Visible And grdTypes(c) = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r).Cells(c)
                Exit Sub
            End If
        Next
        If r + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r + 1).Cells(GrdTag_ItmName)
    End Sub

    ' Alt+B on a multi-process BOM (type 208, a process BOM master): its item lines for the chosen process (every
    ' process when none is chosen), leaving out each process's base item, are put into the grid from tmpRow on,
    ' F4MainQty / BOM quantity times each line's quantity, as F4BomSetting does for a plain BOM.
    Private Sub F4ProcessBomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1, Optional ByVal ProcessCode As Long = 0)
        Dim BomData As MasterStuctures.udtMasterProcessBOM = MasterStuctures.LoadProcessBOMMaster(C_MS.MasterBOMName2Code(tmpBomName), "")
        If BomData.udtMasterProcessBOMGridDetails Is Nothing OrElse BomData.Qty = 0 Then Exit Sub
        For Each BomLine As MasterStuctures.udtMasterProcessBOMGrid In BomData.udtMasterProcessBOMGridDetails
            If BomLine.ItemCode = 0 OrElse BomLine.BaseItem Then Continue For
            If ProcessCode <> 0 AndAlso BomLine.ProcessCode <> ProcessCode Then Continue For
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(BomLine.ItemCode)
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            F4Setting(F4MainQty * BomLine.MainQty / BomData.Qty)
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
            Application.DoEvents()
            tmpRow = tmpRow + 1
        Next
    End Sub

    ' A sundry just chosen in the bill-sundry grid takes its master's type, fed-as unit and default value; the
    ' caller recalculates the sundries afterwards.
    Private Sub BSunRow_NameChosen()
        UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, GrdTag_BSName, False, False)
    End Sub

    ' First stage of opening a saved voucher: its header, then its item and consumed lines.
    Private Async Function LoadModify_InvVch_first() As Task
        privedexAsync1()
        Await LoadModifyGridInfoAsync()
        Await LoadModifyGridInfoConsumedAsync()
    End Function
    ' Save (cmdSave): the lines are read back from tran2 into vchData, the header is taken from the form as
    ' loadChanges keeps it, the warnings run (CheckWarning_BeforeSave) and the voucher is saved through
    ' SaveInvVoucher, with its consumed lines for the consumed-items save. A saved modification closes the form, a
    ' new entry starts a blank voucher.
    Private Sub run3_AutoCompleteSub()
        SaveInvVch(False)
    End Sub
    Private Sub run3_AutoCompleteSub_Consumed()
        SaveInvVch(True)
    End Sub
    Private Sub SaveInvVch(ByVal WithConsumed As Boolean)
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
        For Each HeaderIndex As Integer In New Integer() {HeaderSeries_ChangeIndex, HeaderDate_ChangeIndex, HeaderVchNo_ChangeIndex, HeaderNarration1_ChangeIndex, HeaderNarration2_ChangeIndex, HeaderVchAmount_ChangeIndex, HeaderVchNetAmount_ChangeIndex}
            loadChanges(HeaderIndex)
        Next
        If txtParty.Visible Then loadChanges(HeaderParty_ChangeIndex)
        If txtMatCent.Visible Then loadChanges(HeaderMatCentre_ChangeIndex)
        If CheckWarning_BeforeSave() = False Then Exit Sub
        cmdSave.Enabled = False
        vchData.VchAmount = vchData.VchNetAmt
        vchData.UserName = CurrentUser
        Dim VchCode As Long = SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        If WithConsumed Then SaveData.SaveInvVoucherConsumed(vchData, InventryVchtype, VchCode)
        cmdSave.Enabled = True
        If ModVchCode > 0 Then
            Me.Close()
        Else
            NewBlankVchSetting()
        End If
    End Sub

    ' With ShowInfo the voucher's accounting postings (frmVchAccountCheck over this form's VchAccountCheck rows)
    ' are shown, as in frmInventryVch.
    Private Function vchAcconting_check(ByVal ShowInfo As Boolean) As Boolean
        If ShowInfo Then
            Dim f As New frmVchAccountCheck
            f.FormID = FormID
            f.ShowDialog(Me)
            f.Dispose()
        End If
        Return True
    End Function
    ' F5: another series of this voucher type is picked in the series menu and the voucher in hand moves to it (its
    ' series code, the series settings VchSer and the title), as in frmInventryVch. No series picked changes nothing.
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
    ' The BOM quantity was entered, or set by the pending-order pickers (which call this directly): the consumed-items
    ' grid is filled from its first row with the chosen BOM's raw items for that quantity (F4BomSetting_consumed
    ' scales each line by quantity / BOM quantity). A process BOM (208) or no quantity fills nothing.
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
    ' the tables PasteFromClipBoardSetting re-links, the grids are emptied (BlankGrid) and vchData starts again with
    ' empty lines for the series and date in hand; the voucher number and narrations are cleared.
    Private Sub NewBlankVchSetting()
        For Each T As String In New String() {"tran2", "LabourCharges", "TrackFinishGoods", "VchTransport", "vchgatepassref", "JobCard", "GSTSummary", "AdvanceGSTSummary",
                                              "VchItemSerialNumer", "vchOpenRefSetting", "FGParameterDetails", "VchItemMRPWiseDetails", "MasterBundle", "VchBatchDetails",
                                              "VchItemParameterDetails", "BSunInfo", "TDS", "TCS", "TranCostCenter", "MatIssRecRef", "VchMatIssRecRef", "VchItemRef",
                                              "VchItemRef2", "BundleUID", "VchJobDetails", "VchBundleParameterDetails", "VchBinItem", "AddFldInfo", "VchAccountCheck"}
            TmpQuery("Delete from " & T & " where FormID = ?", FormID)
        Next
        BlankGrid()
        Dim VchDate As Date = vchData.VchDate
        vchData = New InventryVoucherUDT.TranSaleVchHeaderDetails
        ReDim vchData.GridInfo(999)
        ReDim vchData.GridInfoWorkOrder(999)
        ReDim vchData.GridInfoConsumed(999)
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = VchDate
        vchData.VchDualDate = VchDate
        ModVchCode = 0
        txtVchNo.TextBox1.Text = ""
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        UpdateFormTotalLabel(True)
    End Sub
    ' F6: the "Change Inventry Voucher Type" dialog for this voucher's type, as in frmInventryVch.
    Private Sub ChangeVch_Setting()
        frmChangeVch.MasterVchType = InventryVchtype
        frmChangeVch.lblTitleText = KpBackScreen1.lblTitle.Text
        frmChangeVch.ShowDialog(Me)
        frmChangeVch.Dispose()
    End Sub
End Class
