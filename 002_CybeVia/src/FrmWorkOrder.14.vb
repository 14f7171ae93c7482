' Handles the choice of an item in the work-order grid's item lookup list, then fills the current
' grid row from that item's master. The key handler on the lookup text box accepts Enter. It can
' first open the item master form to add an item (F3, Alt+C) or modify one (Alt+M, Ctrl+M), and
' then it carries on as for Enter with the name that comes back. After the block and empty checks,
' LoadNewItemSetting_Task_vij writes the item's units, conversion labels, zeroed quantities and
' default locations into the current row. The handler then stages the row's process fields in
' shared variables, shows the item-details dialog and writes those variables back, before moving
' to the next visible column and hiding the lookup list.
Imports System.Data.SqlClient

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The add and modify paths do not return after a dialog that gives back a name. They put that
    ''' single name in the list and the text box, then fall through to the same processing as Enter.
    ''' Any other key except Return exits at once.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.Alt = True And e.KeyCode = Windows.Forms.Keys.C) Then
            ' This permission flag comes from the user's configuration. Without it the add
            ' shortcut does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that a value left from an earlier call is
            ' not taken as a new item. If it is still empty afterwards, the handler stops.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the one new name and selected, because the Enter path below
            ' copies the list's selected text into the text box.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item to modify is the name now in the lookup text box, resolved to its master
            ' code.
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, ConstMasters.Item)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Master_AltM is cleared after each use here and in the add path. If it is empty after
            ' the dialog, nothing was modified and the handler stops.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Windows.Forms.Keys.Return Then
            Exit Sub
        End If

        Dim tmpCrrCode As String = ""
        Dim tmpLedBal As Double = 0
        Dim arrName1(4) As String
        Dim arrName2(4) As String
        Dim GridColIndex, CurrColIndex As Integer

        ' GridColIndex ends as the first visible column to the right of the current cell in this
        ' row. If none is visible, it stays on the current column. For example, with the current
        ' column 3, column 4 hidden and column 5 visible, it becomes 5.
        GridColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        CurrColIndex = GridColIndex

        Dim I As Integer = 0
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible Then
                GridColIndex = I
                Exit For
            End If
        Next


        ' Both flags are set before the item is loaded. LoadNewItemSetting_Task_vij clears
        ' EnterkeyForDllProcess again when it finishes.
        EnterkeyForDllProcess = True
        EnterKey_GridList = True
        ' The list's selection, not the typed text, decides which item is used.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        ' An item blocked for this inventory voucher type is rejected with its block remark. The
        ' text is cleared, StopValidListAfterEnter is set and focus returns to the list, all
        ' without touching the grid row.
        If BlockMasterYesNo(C_MS.MasterName2Code(ListMaster.TextBox1.Text, ConstMasters.Item), InventryVchtype) = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Block Master"
            frmMsgOk.lblMsg.Text = ListMaster.TextBox1.Text & " Master is blocked .( " & BlockMasterRemark(C_MS.MasterName2Code(ListMaster.TextBox1.Text, ConstMasters.Item), InventryVchtype) & " )"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            ListMaster.TextBox1.Text = ""
            ListMaster.StopValidListAfterEnter = True
            ListMaster.Focus()
            Exit Sub
        End If

        ' An empty selection shows a message and then stops at the check that follows, so the row
        ' is not changed.
        If ListMaster.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListMaster.TextBox1.Text = "" Then Exit Sub

        Dim tmp As String = ListMaster.TextBox1.Text

        ' The picked item fills the row from its master before its process details are asked.
        LoadNewItemSetting_Task_vij()

        tmptestEnter_ProcessComplete = True

        ' An empty or missing print flag becomes "Y". In VB, comparing a String with Nothing is
        ' also true for an empty string.
        ProcessBom_PrintWO = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PrintWO).Value)
        If ProcessBom_PrintWO = Nothing Then
            ProcessBom_PrintWO = "Y"
        End If

        ' These are the row's current process fields, including defaults just filled by
        ' LoadNewItemSetting_Task_vij. They are staged in shared variables for the item-details
        ' dialog.
        ProcessBom_DefaultMC = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value)
        ProcessBom_MC = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value)
        ProcessBom_BIN = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value)
        ProcessBom_Worker = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value)
        ProcessBom_Machine = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value)
        Process_LabourCharges = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value)
        Process_Name = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value)
        Process_WorkArea = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value)
        Process_Type = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value)
        ProcessBom_Remark = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks1).Value)
        ProcessBom_Remark1 = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks2).Value)
        frmWorkOrderItemsDetails.lblItemName.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value)

        ' The dialog is modal, so execution waits here until it closes.
        frmWorkOrderItemsDetails.ShowDialog(Me)

        ' Every staged value is written back, so whatever the variables hold after the dialog
        ' replaces the row's cells, unchanged values included.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value = ProcessBom_DefaultMC
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = ProcessBom_MC
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = ProcessBom_BIN
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = ProcessBom_Worker
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = ProcessBom_Machine
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Process_Name
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = Process_WorkArea
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = Process_Type
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = Process_LabourCharges
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PrintWO).Value = ProcessBom_PrintWO
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks1).Value = ProcessBom_Remark
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks2).Value = ProcessBom_Remark1

        frmWorkOrderItemsDetails.Dispose()
        Call ChangeGridColor()
        ' The parameter flag is reset for the newly chosen item before the parameter check below.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = False

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = False

        Dim tmpItemCode As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, ConstMasters.Item)

        ' The item info is loaded again here only for its ParameterDet flag.
        Dim UdtItem As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(tmpItemCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value)

        ' The first row is skipped because the comparison reads the row above. SavePrevParamDetail
        ' is called only when the items in this row and the row above map to the same parameter
        ' group code.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 And UdtItem.ParameterDet = True Then
            CheckParamEnable(KpGridW1.Grid.CurrentRow.Index)
            If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, ConstMasters.Item)) = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value, ConstMasters.Item)) Then
                SavePrevParamDetail(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentRow.Index + 1)
            End If
        End If

        ' The cursor moves to the column found at the start. If no visible column lay to the
        ' right, it stays where it is.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GridColIndex)
        Call UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_Item)

        ' Pending UI messages are processed before focus goes back to the grid and the lookup list
        ' is hidden and emptied.
        Call Application.DoEvents()
        KpGridW1.Focus()
        ListMaster.Visible = False
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        Call Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Writes the chosen item's master data into the current grid row, resetting quantities to zero
    ''' and choosing units and conversion labels from the item's settings. It reads the name from
    ''' ListMaster.TextBox1, so the caller must set that text first. It is declared without a return
    ''' type and has no return statement, so it returns Nothing. The NewEntry argument changes no
    ''' behaviour.
    ''' </summary>
    Private Function LoadNewItemSetting_Task_vij(Optional ByRef NewEntry As Boolean = False)

        Dim arrName1(4) As String
        Dim arrName2(4) As String

        Call KpGridW1.Grid.ClearSelection()

        Dim ItemCode As Long
        ItemCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, ConstMasters.Item)

        Dim UdtItem As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ItemCode, ListMaster.TextBox1.Text)

        Call Application.DoEvents()

        Dim UdtItemTax As NewMasterService.udtMasterTaxCategory = C_NMS.LoadTaxCategory(UdtItem.TaxCategory, vchData.VchDate)

        Call Application.DoEvents()


        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = UdtItem.Name
        ' Only an item with a specific default material centre overwrites MC and StkMC. Otherwise
        ' those cells keep what they held and get a default below only if blank.
        If UdtItem.SpcDefMC = True Then
            tmpItemMCCode = UdtItem.MCName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = UdtItem.MatCentreName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value = UdtItem.MatCentreName
        End If

        ' The stock label is shown only when the item keeps stock and the setting to show balances
        ' is on. This method does not hide it in other cases.
        If UdtItem.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then lblStk.Visible = True
        KpGridW1.Focus()
        ' Quantities restart at zero, formatted to the configured decimals. The wastage unit
        ' follows the main unit.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = UdtItem.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageUnit).Value = UdtItem.MainUnitName
        ' The alternative-unit conversion factor uses AltQtyDecimal, while the alternative
        ' quantity uses QtyDecimal.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(UdtItem.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = UdtItem.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessSquence).Value = 0

        ' AltConType sets the order of the conversion label: 0 gives alt/main and any other value
        ' gives main/alt. For example, alternative unit Box and main unit Pcs with type 0 give
        ' "Box/Pcs".
        If UdtItem.AltConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        End If

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(UdtItem.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = UdtItem.SubUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAltQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageSubQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)

        ' subConType picks one of four sub-unit label forms, for values 0 to 3. Any other value
        ' leaves the cell's previous label in place. For example, type 2 with sub unit Pcs and
        ' main unit Box gives "Pcs/Box".
        If UdtItem.subConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        ElseIf UdtItem.subConType = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        ElseIf UdtItem.subConType = 2 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
        ElseIf UdtItem.subConType = 3 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        End If

        Call Application.DoEvents()

        ' Blank or missing location cells get the names of fixed master codes. Len(Trim(Nothing))
        ' is 0, so empty cells count as blank. These defaults are what the key handler then stages
        ' for the item-details dialog.
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(201)
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(1395)
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(1448)
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(1449)
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value = C_MS.MasterCode2Name(201)

        ' DefUnitPur picks the working unit: 0 for main, 1 for alternative and 2 for sub. Any
        ' other value leaves Unit unchanged.
        If UdtItem.DefUnitPur = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
        ElseIf UdtItem.DefUnitPur = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        ElseIf UdtItem.DefUnitPur = 2 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        End If

        ' Clears the flag that the key handler set before calling this method.
        EnterkeyForDllProcess = False

        If NewEntry = False Then

        End If

    End Function


    ''' <summary>
    ''' This handler for the mode control's Load event does nothing.
    ''' </summary>
    Private Sub txtGridMode_Load(sender As Object, e As System.EventArgs) Handles txtGridMode.Load

    End Sub


    ''' <summary>
    ''' This handler for the area control's Load event does nothing.
    ''' </summary>
    Private Sub txtGridArea_Load(sender As Object, e As System.EventArgs) Handles txtGridArea.Load

    End Sub

End Class
