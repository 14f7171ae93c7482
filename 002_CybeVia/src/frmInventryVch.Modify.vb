Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' F6: the "Change Inventry Voucher Type" dialog for this voucher's type.
    Private Sub ChangeVch_Setting()
        frmChangeVch.MasterVchType = InventryVchtype
        frmChangeVch.lblTitleText = KpBackScreen1.lblTitle.Text
        frmChangeVch.ShowDialog(Me)
        frmChangeVch.Dispose()
    End Sub

    ' Keeps the serial numbers of one voucher line (VchItemSN = row + 1; rows from 1000 are the consumed grid's)
    ' in step with the line: its item, location, default bin, voucher and date.
    Private Sub InsertSerialSaleGrid(ByVal GridRowIndex As Integer)
        Dim Line As InventryVoucherUDT.TranInvBodyDetails
        If GridRowIndex >= 1000 Then
            If vchData.GridInfoConsumed Is Nothing OrElse GridRowIndex - 1000 > UBound(vchData.GridInfoConsumed) Then Exit Sub
            Line = vchData.GridInfoConsumed(GridRowIndex - 1000)
        Else
            If GridRowIndex < 0 OrElse vchData.GridInfo Is Nothing OrElse GridRowIndex > UBound(vchData.GridInfo) Then Exit Sub
            Line = vchData.GridInfo(GridRowIndex)
        End If
        If Line.ItemCode = 0 Then Exit Sub
        GlobalConstant.KP_Query("UPDATE VchItemSerialNumer SET vchcode = ?, vchtype = ?, Dated = ?, ItemCode = ?, MCCode = ?, bincode = ? WHERE FormID = ? AND VchItemSN = ?", 2,
            ModVchCode, InventryVchtype, vchData.VchDate, Line.ItemCode, Line.MatCentCode, C_MS.MasterMC2BinDefCode(Line.MatCentCode), FormID, GridRowIndex + 1)
    End Sub
    ' Loads the saved voucher ModVchCode into the form for modifying: its header (Tran1) into vchData and the header
    ' controls, its item and consumed lines (Tran2) into vchData and the two grids, its bill sundries into their grid, the serial numbers and parameters of each line
    ' into the working table, then the GST and totals worked out again, as the form's own row fill does.
    Private Sub LoadModify_InvData()
        Const VchTypeTexts As String = "Direct|Against Challan|Against Indent|Against Job Order|Against Job Work|Against Open Order|Against Open Quote|Against Order|Against Production Order|Against Quote|Against Requisition|Against RGP In|Against RGP Out||||Against Work Order|Against Job Work|Stock Transfer|Process Transfer|Against Stock Transfer|Against Process Transfer|Consumption|Against Open Work Order|Against Sales"
        Const ModeTexts As String = "Fixed Mode|Challan Reversal|Issued after Job Work|Issued for Job Work|Job Order|NRGP - Non Returnable Goods|Open Mode|Open Order|Purchase Challan|Purchase Return Challan|Received after Job Work|Received for Job Work|RGP - Returnable Goods|Sales Challan|Sales Return Challan|In-House Requisitions|Production Order|Purchase Requisitions|Job Issue|Consumption"
        vchData = LoadModify_InvVch_DLL(ModVchCode, FormID)
        LoadModify_InvVch_GridInfo_DLL(ModVchCode, InventryVchtype, vchData.GridInfo, FormID)
        LoadModify_InvVch_GridInfo_Consumed_DLL(ModVchCode, InventryVchtype, vchData.GridInfoConsumed, FormID)
        AutoVchNo = vchData.AutoVchNo
        tmpSeriesName = vchData.SeriesName
        tmpSeriescode = vchData.SeriesCode
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & vchData.SeriesName
        KpBackScreen1.lblTitle.Text = Replace(KpBackScreen1.lblTitle.Text, "Add ", "Modify ")

        Dim Texts() As String = Split(VchTypeTexts, "|")
        If vchData.Type >= 0 And vchData.Type <= UBound(Texts) AndAlso Texts(vchData.Type) <> "" Then txtType2.TextBox1.Text = Texts(vchData.Type) : txtType2.ListBox1.Text = Texts(vchData.Type)
        Texts = Split(ModeTexts, "|")
        If vchData.MatIssRecType >= 0 And vchData.MatIssRecType <= UBound(Texts) Then txtMode.TextBox1.Text = Texts(vchData.MatIssRecType)

        txtDateNepali.TextDateBefore = vchData.VchDate
        txtVchNo.TextBox1.Text = vchData.Vchno
        txtNarration1.TextBox1.Text = vchData.Narr1
        txtNarration2.TextBox1.Text = vchData.Narr2
        txtParty.TextBox1.Text = vchData.PartyName
        txtParty.TextControl = vchData.PartyName
        txtParty.TextListBefore = vchData.PartyName
        txtMatCent.TextBox1.Text = vchData.MatCentName
        If txtParty2.Visible Then txtParty2.TextBox1.Text = C_MS.MasterCode2Name(vchData.Party2) ' the job work transfer's target job worker
        ' A two-location voucher (stock journal) keeps its target location as the voucher's party.
        If txtMatCent2.Visible Then txtMatCent2.TextBox1.Text = vchData.PartyName
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType) : STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        Dim I As Integer
        For I = 0 To 999 : ReDim tmpUdtVchInfo(I).ItemDesc(20) : Next ' lines added here start with blank descriptions, as NewBlankVchSetting gives them
        If vchData.GridInfo Is Nothing Then ReDim vchData.GridInfo(0)
        For I = 0 To UBound(vchData.GridInfo)
            If vchData.GridInfo(I).ItemCode = 0 Then Exit For
            If I >= KpGridW1.Grid.RowCount Then KpGridW1.Grid.Rows.Add()
            FillModifyRow(KpGridW1, vchData.GridInfo(I), I)
            ' The line's additional fields and twenty descriptions go where the row save reads them (Desc1 to Desc20 in ItemDesc(0 to 19)).
            ReDim tmpUdtVchInfo(I).ItemDesc(20)
            tmpUdtVchInfo(I).AddFld = vchData.GridInfo(I).AddFld
            For K As Integer = 0 To 19 : tmpUdtVchInfo(I).ItemDesc(K).DesciptionValue = CallByName(vchData.GridInfo(I), "Desc" & (K + 1), CallType.Get) : Next
            ' The loader puts the first serial on the array slot of the line's number (I + 1), so it gets its own array.
            Dim SN(I + 1) As InventryVoucherUDT.TranInvBodyDetails
            LoadModify_InvGridInfo_ItemSerialNumer(ModVchCode, InventryVchtype, SN, FormID, I + 1)
            If SN(I + 1).ItemSerialNo & "" <> "" Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemSrno).Value = SN(I + 1).ItemSerialNo
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(0)
            Update_GridValues(I, GrdTag_Qty, False, True, True, False)
            ' The line's default bin row, as Enter on its quantity writes it (the save checks the bin quantities).
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty) : EnterKeyGrdTag_Qty(I, GrdTag_Qty)
            ' The line's kept parameter rows back into the working table in place of its earlier ones, so a save keeps them once.
            GlobalConstant.KP_Query("Delete From VchItemParameterDetails Where FormID = ? And ItemSrno = ?", 2, FormID, I + 1)
            LoadModify_InvGridInfo_ItemParameterDetails(ModVchCode, InventryVchtype, Nothing, FormID, I + 1)
        Next
        If Not vchData.GridInfoConsumed Is Nothing Then
            For I = 0 To UBound(vchData.GridInfoConsumed)
                If vchData.GridInfoConsumed(I).ItemCode = 0 Then Exit For
                If I >= KpGridConsumed.Grid.RowCount Then KpGridConsumed.Grid.Rows.Add()
                FillModifyRow(KpGridConsumed, vchData.GridInfoConsumed(I), I)
                ' The row save reads the line descriptions of the same row number (UpdateRowSetting_Consumed).
                If tmpUdtVchInfo(I).ItemDesc Is Nothing Then ReDim tmpUdtVchInfo(I).ItemDesc(20)
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(I).Cells(0)
                UpdateRowSetting_Consumed(I, GrdTag_Qty)
            Next
        End If
        LoadModifyBatches()
        LoadModify_BSundry()
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ShowCancelledMark()
        ' With user details shown over the data audit trail, the voucher's CheckList rows as the other forms show them:
        ' who added it and who modified it last; a click on the line lists its history.
        LblCheckListDetail.Visible = ConfGeneralVij.EnableUserDetailVchMaster And ConfGeneralVij.EnableDataCheckList
        If LblCheckListDetail.Visible Then
            Dim Added As ADODB.Recordset = GlobalConstant.KP_Query("Select username, entrydate From CheckList Where type = 2 And method = 1 And vchcode = ?", 1, ModVchCode)
            Dim Modified As ADODB.Recordset = GlobalConstant.KP_Query("Select top 1 username, entrydate From CheckList Where type = 2 And method = 2 And vchcode = ? Order By entrydate1 desc", 1, ModVchCode)
            LblCheckListDetail.Text = "(" & If(Added.EOF, "", "Added By : " & Added.Fields("username").Value & "  " & Added.Fields("entrydate").Value & "  ;  ") &
                If(Modified.EOF, "", " Modified By : " & Modified.Fields("username").Value & "  " & Modified.Fields("entrydate").Value) & ")"
        End If
    End Sub

    ' One saved line into a grid row: the cells the form's own row fill sets from a voucher line.
    Private Sub FillModifyRow(ByVal G As KPGridW, ByRef L As InventryVoucherUDT.TranInvBodyDetails, ByVal I As Integer)
        Dim R As DataGridViewRow = G.Grid.Rows(I)
        R.Cells(GrdTag_ItmName).Value = L.ItemName
        R.Cells(GrdTag_Alias).Value = L.ItemAlias
        R.Cells(GrdTag_MC).Value = L.MatCentName
        R.Cells(GrdTag_BCN).Value = L.BCN
        R.Cells(GrdTag_Para1).Value = L.Para1
        R.Cells(GrdTag_Para2).Value = L.Para2
        R.Cells(GrdTag_Para3).Value = L.Para3
        R.Cells(GrdTag_Para4).Value = L.Para4
        R.Cells(GrdTag_Para5).Value = L.Para5
        R.Cells(GrdTag_MainUnit).Value = L.MainUnitName
        R.Cells(GrdTag_AltUnit).Value = L.AltUnitName
        R.Cells(GrdTag_SubUnit).Value = L.SubUnitName
        R.Cells(GrdTag_Unit).Value = L.GrdTag_UnitName
        R.Cells(GrdTag_MainQty).Value = KPQuantityFormat(L.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        R.Cells(GrdTag_AltQty).Value = KPQuantityFormat(L.AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(L.SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        R.Cells(GrdTag_Qty).Value = KPQuantityFormat(If(L.GrdTag_UnitName = L.AltUnitName And L.AltUnitName <> "", L.AltQty, If(L.GrdTag_UnitName = L.SubUnitName And L.SubUnitName <> "", L.SubQty, L.MainQty)), GlobalConstant.ConfInventoryVij.QtyDecimal)
        R.Cells(GrdTag_ConFAU).Value = KPQuantityFormat(L.ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        R.Cells(GrdTag_ConFSU).Value = KPQuantityFormat(L.ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        R.Cells(GrdTag_ConFTypeAU).Value = Choose(L.ConFTypeAU + 1, L.AltUnitName & "/" & L.MainUnitName, L.MainUnitName & "/" & L.AltUnitName)
        R.Cells(GrdTag_ConFTypeSU).Value = Choose(L.ConFTypeSU + 1, L.SubUnitName & "/" & L.AltUnitName, L.AltUnitName & "/" & L.SubUnitName, L.SubUnitName & "/" & L.MainUnitName, L.MainUnitName & "/" & L.SubUnitName)
        R.Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(L.ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(L.NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(L.ListPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(L.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        R.Cells(GrdTag_RatePerUnit).Value = L.RatePerUnit
        R.Cells(GrdTag_PerUnitSelection).Value = L.PerUnitSelectionName
        R.Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(L.NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(L.NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(L.NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        R.Cells(GrdTag_DisStructure).Value = L.ItemDisStrature
        R.Cells(GrdTag_MarkStructure).Value = L.ItemMarkStrature
        R.Cells(GrdTag_Discount1).Value = KPCurrencyFormat(L.Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Discount2).Value = KPCurrencyFormat(L.Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Discount3).Value = KPCurrencyFormat(L.Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Discount4).Value = KPCurrencyFormat(L.Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Discount5).Value = KPCurrencyFormat(L.Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(L.DisAmt1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(L.DisAmt2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(L.DisAmt3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(L.DisAmt4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(L.DisAmt5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Markup1).Value = KPCurrencyFormat(L.Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Markup2).Value = KPCurrencyFormat(L.Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Markup3).Value = KPCurrencyFormat(L.Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Markup4).Value = KPCurrencyFormat(L.Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_Markup5).Value = KPCurrencyFormat(L.Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        R.Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(L.Markamt1, 2)
        R.Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(L.Markamt2, 2)
        R.Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(L.Markamt3, 2)
        R.Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(L.Markamt4, 2)
        R.Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(L.Markamt5, 2)
        R.Cells(GrdTag_TotalDis).Value = L.TotalDiscount
        R.Cells(GrdTag_AfterDiscount).Value = L.AfterDiscount
        R.Cells(GrdTag_TotalMrk).Value = L.TotalMarkup
        R.Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(L.AmtBeforeTax, 2)
        R.Cells(GrdTag_TaxAmt).Value = L.TaxAmt
        R.Cells(GrdTag_HSNCode).Value = L.HSNCode
        R.Cells(GrdTag_ItemMultiPriceLst).Value = L.ItemMultiPriceLst
        R.Cells(GrdTag_ItemSrno).Value = L.ItemSerialNo
        R.Cells(GrdTag_ItemAddFld1).Value = L.AddFld1
        R.Cells(GrdTag_ItemAddFld2).Value = L.AddFld2
        R.Cells(GrdTag_ItemAddFld3).Value = L.AddFld3
        R.Cells(GrdTag_TrackingID).Value = L.TrackID
        FillModifyRowTax(G, L, I)
    End Sub
End Class
