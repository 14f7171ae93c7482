' Loads an existing packing-list voucher into this form for modification and wires the focus and
' cell events used while editing it. LoadModify_InvData fetches the voucher into the shared
' vchData, copies its header fields into the text controls, and writes one grid row per stored
' line until it reaches a line whose item code is zero. The packed-quantity and weight columns are
' read from fields of the grid info (DisAmt, Markamt, HSNCode, ItemPriceCategory, ItemAlias)
' rather than from fields named for them. Focus handlers toggle the global ListItemForInvVch flag
' and z-order, and leaving a grid cell writes the header location and date back into vchData
' before looking up a stock balance.
Imports GALRAZO

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    Private Sub LoadModify_InvData()

        ' Reveals six lbl_Short labels on the back screen before any data is loaded, so they are
        ' shown even if a later call in this method fails.
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short22.Visible = True
        KpBackScreen1.lbl_Short23.Visible = True
        KpBackScreen1.lbl_Short24.Visible = True
        KpBackScreen1.lbl_Short25.Visible = True
        KpBackScreen1.lbl_Short26.Visible = True

        ' Everything below reads from vchData, so this fetch by ModVchCode and FormID must come
        ' first; AutoVchNo and PenVchcode keep the loaded numbering and external code for later
        ' use by the form.
        vchData = InventryModify_DLL.LoadModify_InvVch_DLL(ModVchCode, FormID)
        AutoVchNo = vchData.AutoVchNo


        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & vchData.SeriesName
        tmpSeriesName = vchData.SeriesName
        KpBackScreen1.lblTitle.Text = "Modify Packing List"

        PenVchcode = vchData.ExternalVchCode
        ' Fills vchData.GridInfo in place, and the row loop further down reads from it, so this
        ' call must stay ahead of that loop.
        Call InventryModify_DLL.LoadModify_InvVch_GridInfo_DLL(ModVchCode, InventryVchtype, vchData.GridInfo, FormID)

        ' Called with Nothing where the previous call passed vchData.GridInfo, so any result it
        ' produces does not come back through that argument here.
        Call InventryModify.LoadModify_InvVch_GridInfo_Pack(ModVchCode, InventryVchtype, Nothing, FormID)

        ' Maps the stored numeric type to its caption, one independent If per code; a code with no
        ' matching line leaves the box text as it was. For example, Type 7 sets "Against Order".
        If vchData.Type = 0 Then txtType2.TextBox1.Text = "Direct"
        If vchData.Type = 1 Then txtType2.TextBox1.Text = "Against Challan"
        If vchData.Type = 2 Then txtType2.TextBox1.Text = "Against Indent"
        If vchData.Type = 3 Then txtType2.TextBox1.Text = "Against Job Order"
        If vchData.Type = 4 Then txtType2.TextBox1.Text = "Against Job Work"
        If vchData.Type = 5 Then txtType2.TextBox1.Text = "Against Open Order"
        If vchData.Type = 6 Then txtType2.TextBox1.Text = "Against Open Quote"
        If vchData.Type = 7 Then txtType2.TextBox1.Text = "Against Order"
        If vchData.Type = 8 Then txtType2.TextBox1.Text = "Against Production Order"
        If vchData.Type = 9 Then txtType2.TextBox1.Text = "Against Quote"
        If vchData.Type = 10 Then txtType2.TextBox1.Text = "Against Requisition"
        If vchData.Type = 11 Then txtType2.TextBox1.Text = "Against RGP In"
        If vchData.Type = 12 Then txtType2.TextBox1.Text = "Against RGP Out"
        If vchData.Type = 16 Then txtType2.TextBox1.Text = "Against Work Order"
        If vchData.Type = 17 Then txtType2.TextBox1.Text = "Against Job Work"
        If vchData.Type = 18 Then txtType2.TextBox1.Text = "Stock Transfer"
        If vchData.Type = 19 Then txtType2.TextBox1.Text = "Process Transfer"
        If vchData.Type = 20 Then txtType2.TextBox1.Text = "Against Stock Transfer"
        If vchData.Type = 21 Then txtType2.TextBox1.Text = "Against Process Transfer"
        If vchData.Type = 22 Then txtType2.TextBox1.Text = "Consumption"
        If vchData.Type = 23 Then txtType2.TextBox1.Text = "Against Open Work Order"
        If vchData.Type = 24 Then txtType2.TextBox1.Text = "Against Sales"

        ' Repeats the same code-to-caption mapping for the list part of the control so the text
        ' box and the list show the same entry.
        If vchData.Type = 0 Then txtType2.ListBox1.Text = "Direct"
        If vchData.Type = 1 Then txtType2.ListBox1.Text = "Against Challan"
        If vchData.Type = 2 Then txtType2.ListBox1.Text = "Against Indent"
        If vchData.Type = 3 Then txtType2.ListBox1.Text = "Against Job Order"
        If vchData.Type = 4 Then txtType2.ListBox1.Text = "Against Job Work"
        If vchData.Type = 5 Then txtType2.ListBox1.Text = "Against Open Order"
        If vchData.Type = 6 Then txtType2.ListBox1.Text = "Against Open Quote"
        If vchData.Type = 7 Then txtType2.ListBox1.Text = "Against Order"
        If vchData.Type = 8 Then txtType2.ListBox1.Text = "Against Production Order"
        If vchData.Type = 9 Then txtType2.ListBox1.Text = "Against Quote"
        If vchData.Type = 10 Then txtType2.ListBox1.Text = "Against Requisition"
        If vchData.Type = 11 Then txtType2.ListBox1.Text = "Against RGP In"
        If vchData.Type = 12 Then txtType2.ListBox1.Text = "Against RGP Out"
        If vchData.Type = 16 Then txtType2.ListBox1.Text = "Against Work Order"
        If vchData.Type = 17 Then txtType2.ListBox1.Text = "Against Job Work"
        If vchData.Type = 18 Then txtType2.ListBox1.Text = "Stock Transfer"
        If vchData.Type = 19 Then txtType2.ListBox1.Text = "Process Transfer"
        If vchData.Type = 20 Then txtType2.ListBox1.Text = "Against Stock Transfer"
        If vchData.Type = 21 Then txtType2.ListBox1.Text = "Against Process Transfer"
        If vchData.Type = 22 Then txtType2.ListBox1.Text = "Consumption"
        If vchData.Type = 23 Then txtType2.ListBox1.Text = "Against Open Work Order"
        If vchData.Type = 24 Then txtType2.ListBox1.Text = "Against Sales"
        ' MatIssRecType codes 0 to 19 map to mode captions; with no Case Else, any other value
        ' leaves txtMode unchanged.
        Select Case vchData.MatIssRecType
            Case 0
                txtMode.TextBox1.Text = "Fixed Mode"
            Case 1
                txtMode.TextBox1.Text = "Challan Reversal"
            Case 2
                txtMode.TextBox1.Text = "Issued after Job Work"
            Case 3
                txtMode.TextBox1.Text = "Issued for Job Work"
            Case 4
                txtMode.TextBox1.Text = "Job Order"
            Case 5
                txtMode.TextBox1.Text = "NRGP - Non Returnable Goods"
            Case 6
                txtMode.TextBox1.Text = "Open Mode"
            Case 7
                txtMode.TextBox1.Text = "Open Order"
            Case 8
                txtMode.TextBox1.Text = "Purchase Challan"
            Case 9
                txtMode.TextBox1.Text = "Purchase Return Challan"
            Case 10
                txtMode.TextBox1.Text = "Received after Job Work"
            Case 11
                txtMode.TextBox1.Text = "Received for Job Work"
            Case 12
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
            Case 13
                txtMode.TextBox1.Text = "Sales Challan"
            Case 14
                txtMode.TextBox1.Text = "Sales Return Challan"
            Case 15
                txtMode.TextBox1.Text = "In-House Requisitions"
            Case 16
                txtMode.TextBox1.Text = "Production Order"
            Case 17
                txtMode.TextBox1.Text = "Purchase Requisitions"
            Case 18
                txtMode.TextBox1.Text = "Job Issue"
            Case 19
                txtMode.TextBox1.Text = "Consumption"
        End Select


        ' The date goes into TextDateBefore rather than a text box; the cell-leave handler later
        ' reads it back from the same property for the stock lookup.
        txtDateNepali.TextDateBefore = vchData.VchDate
        txtVchNo.TextBox1.Text = vchData.Vchno
        txtNarration1.TextBox1.Text = vchData.Narr1
        txtNarration2.TextBox1.Text = vchData.Narr2

        ' The party name is written into four properties of the same control, which keeps its text
        ' box, control text, earlier list value and list box identical.
        txtParty.TextBox1.Text = vchData.PartyName
        txtParty.TextControl = vchData.PartyName
        txtParty.TextListBefore = vchData.PartyName
        txtParty.LBI.ListBox1.Text = vchData.PartyName

        txtMatCent.TextBox1.Text = vchData.MatCentName

        For lLoop As Integer = 0 To 999
            If vchData.GridInfo(lLoop).ItemCode = 0 Then Exit For
            ' Copies the twenty description fields Desc1 to Desc20 into ItemDesc slots 0 to 19 of
            ' the shared per-row buffer, one slot per field in order.
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(0).DesciptionValue = vchData.GridInfo(lLoop).Desc1
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(1).DesciptionValue = vchData.GridInfo(lLoop).Desc2
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(2).DesciptionValue = vchData.GridInfo(lLoop).Desc3
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(3).DesciptionValue = vchData.GridInfo(lLoop).Desc4
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(4).DesciptionValue = vchData.GridInfo(lLoop).Desc5
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(5).DesciptionValue = vchData.GridInfo(lLoop).Desc6
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(6).DesciptionValue = vchData.GridInfo(lLoop).Desc7
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(7).DesciptionValue = vchData.GridInfo(lLoop).Desc8
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(8).DesciptionValue = vchData.GridInfo(lLoop).Desc9
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(9).DesciptionValue = vchData.GridInfo(lLoop).Desc10
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(10).DesciptionValue = vchData.GridInfo(lLoop).Desc11
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(11).DesciptionValue = vchData.GridInfo(lLoop).Desc12
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(12).DesciptionValue = vchData.GridInfo(lLoop).Desc13
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(13).DesciptionValue = vchData.GridInfo(lLoop).Desc14
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(14).DesciptionValue = vchData.GridInfo(lLoop).Desc15
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(15).DesciptionValue = vchData.GridInfo(lLoop).Desc16
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(16).DesciptionValue = vchData.GridInfo(lLoop).Desc17
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(17).DesciptionValue = vchData.GridInfo(lLoop).Desc18
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(18).DesciptionValue = vchData.GridInfo(lLoop).Desc19
            Module1.tmpUdtVchInfo(lLoop).ItemDesc(19).DesciptionValue = vchData.GridInfo(lLoop).Desc20

            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ItemName).Value = vchData.GridInfo(lLoop).ItemName
            ' Quantities are formatted with the configured decimals for their unit level: main
            ' uses QtyDecimal, alternate uses AltQtyDecimal, and sub uses SubUnitDecimal.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(lLoop).MainUnitName
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(lLoop).AltUnitName
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(lLoop).SubUnitName

            ' The conversion factors are turned into strings before formatting and use the same
            ' decimal settings as the alternate and sub quantities.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(CStr(vchData.GridInfo(lLoop).ConFAU), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(CStr(vchData.GridInfo(lLoop).ConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' Builds the alternate conversion caption from the unit cells filled just above, so
            ' those cells must be set first. For example, with AltUnit "Box" and MainUnit "Pcs",
            ' type 0 gives "Box/Pcs" and type 1 gives "Pcs/Box".
            If vchData.GridInfo(lLoop).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(lLoop).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltUnit).Value

            ' The sub conversion has four layouts: 0 is Sub/Alt, 1 is Alt/Sub, 2 is Sub/Main and 3
            ' is Main/Sub; any other value leaves the cell untouched.
            If vchData.GridInfo(lLoop).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(lLoop).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(lLoop).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(lLoop).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_SubUnit).Value

            ' The packing number comes from HSNCode and the marka from ItemPriceCategory in the
            ' stored line.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackingNo).Value = vchData.GridInfo(lLoop).HSNCode
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_Marka).Value = vchData.GridInfo(lLoop).ItemPriceCategory
            ' Packed quantities come from DisAmt1, DisAmt3 and DisAmt5, each formatted with its
            ' unit level's decimals.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).DisAmt1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' Packed unit names are stored as numeric master codes in DisAmt2, DisAmt4 and
            ' Markamt1; each is converted with CLng and resolved to a name through
            ' MasterCode2Name.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedUnit).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(vchData.GridInfo(lLoop).DisAmt2))
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedAltQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).DisAmt3, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedAltUnit).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(vchData.GridInfo(lLoop).DisAmt4))
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedSubQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).DisAmt5, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_PackedSubUnit).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(vchData.GridInfo(lLoop).Markamt1))
            ' Gross weight comes from Markamt2 and value from Markamt3, both fixed at two decimals
            ' regardless of the inventory configuration.
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_GrossWeight).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).Markamt2, 2)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_Value).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(lLoop).Markamt3, 2)
            KpGridW1.Grid.Rows(lLoop).Cells(GrdTag_Remarks).Value = vchData.GridInfo(lLoop).ItemAlias

        Next

    End Sub


    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Closing the form ends the edit with no save step in this handler.
        Me.Close()

    End Sub

    Private Sub ListMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Load

    End Sub

    Private Sub ListMasters_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Validated
        ' Clears the global flag set when the list text gained focus, so the flag is true only
        ' while this list is being used.
        GlobalConstant.ListItemForInvVch = False
    End Sub


    Private Sub ListMasters_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Text_GotFocus
        ' Sets a global flag that other code can read to tell this list is active for an inventory
        ' voucher.
        GlobalConstant.ListItemForInvVch = True

        ' The list control and its LBA and LBI parts are raised in turn, so the drop-down parts
        ' are drawn above the grid and other controls.
        ListMasters.BringToFront()
        ListMasters.LBA.BringToFront()
        ListMasters.LBI.BringToFront()

    End Sub


    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Entering a grid cell hides the txtNumber box and shows the selection in silver; the
        ' lost-focus handler below resets it to white.
        txtNumber.Visible = False
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' As in frmPhysicalStkTaking, leaving a cell shows the stock balance of the row's item at the
    ''' header location and date. A failed lookup leaves the label as it was.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Any error in the lookup below jumps straight to the end, so lblStk.Visible is set only
        ' when the balance was found.
        On Error GoTo ERR1
        ' Overwrites the location and date in the shared vchData with what is on screen now, so
        ' edits to the header are used by this lookup and by anything else that reads vchData
        ' later.
        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' Resolves the current row's item name to a code, then asks for its balance at that
        ' location and date while passing ModVchCode; an empty or unknown item name goes through
        ' the same call.
        lblStk.Text = C_MS.GetStk_Balance(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0), vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0).StkBalanceString
        lblStk.Visible = True
ERR1:
    End Sub


    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub


    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtNumber_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Text_GotFocus
        ' Resets CompInfo.EnterKey_NotValid and raises the number box above the grid whenever its
        ' text gains focus.
        CompInfo.EnterKey_NotValid = False
        txtNumber.BringToFront()
    End Sub

End Class
