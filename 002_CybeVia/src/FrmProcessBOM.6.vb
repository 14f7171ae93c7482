' Handles keyboard commands in the process grid of the bill-of-materials form, using one handler
' that runs a series of separate checks on the key pressed and the current cell. F7 copies the row
' above and F9 deletes the current row. F3 or Alt+C adds a process, item or bill sundry master,
' and Alt+M or Ctrl+M modifies the one named in the cell; each opens a modal form whose result
' comes back in the shared Master_F3 or Master_AltM fields. Enter on an empty lookup cell floats
' an overlay control over that cell and leaves at once. Enter on a filled item, unit or parameter
' cell opens a detail dialog that exchanges values with the row through form-level ProcessBom_
' fields. Finally, Enter recalculates the grid and moves to the next visible column, or to the
' first column of the next row.
Imports CybeVia.StringFunctions
Imports CybeVia.GlobalConstant
Imports GALRAZO
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs for every RowColEnter key event of KpGridW1. The checks below do not exclude each
    ''' other: one key can pass several of them, and they run in order until one of them exits.
    ''' Every step reads and writes the row through KpGridW1.Grid.CurrentRow.Index. Steps that show
    ''' an overlay control exit early, which skips the recalculation and column move at the end.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' K walks the columns to the right of the current cell during the search for the next
        ' visible column near the end.
        Dim J As Integer, K As Integer
        ' Prc, ItemMst and BSundry receive the master records loaded for the current row. cmpCode
        ' and Grp hold the item's parameter group code and that group's settings, which choose the
        ' parameter dialog.
        Dim Prc As udtMasterProcess
        Dim ItemMst As NewMasterService.udtMasterItem
        Dim BSundry As MasterConfig.udtMasterBillSundry
        Dim cmpCode As Long
        Dim Grp As MasterStuctures.udtMasterItemGrp

        ' F7 copies the row above into the current row, so it needs a row above; the first row,
        ' index 0, is skipped. Each listed column is copied as it is, except GrdTag_GridNo, which
        ' becomes the previous number plus one through Val. For example, a previous GridNo of 4
        ' gives 5, and a non-numeric one gives 1. The two remark columns are not in the copy list,
        ' so they keep their own values.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 Then

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ProcessName).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_WorkArea).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ModeType).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MC).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Bin).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Qty).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Price).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Amount).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MainQty).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_AltQty).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SubQty).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Unit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessSquence).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ProcessSquence).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GridNo).Value) + 1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ParamYesNo).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Worker).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Machine).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Wastage).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_LabourCharges).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ProcessMC).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_CostCal).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_WasteageType).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ItemType).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_BaseItem).Value
            ' Parameter details are copied only when the copied row is marked Y and both items
            ' resolve to the same code through MasterCode2ParGrpCode. For example, if both items
            ' give group code 12, the details are copied; if the item above gives 13, they are
            ' not. SavePrevParamDetail takes the source row index first and the target row index
            ' second.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then
                If (C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)) = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value, 6))) Then
                    SavePrevParamDetail(KpGridW1.Grid.CurrentRow.Index - 1, KpGridW1.Grid.CurrentRow.Index)
                End If
            End If
            ' RecalculateGrid runs only after every copied cell and any parameter details are in
            ' place.
            Call RecalculateGrid()

        End If

        ' F9 works in any column. After the row is removed the handler continues, and the later
        ' steps act on whichever row is current at that point.
        If e.KeyCode = Keys.F9 Then
            Call KpGridW1_Row_DeleteRow(sender)
            Call RecalculateGrid()
        End If


        ' F3 or Alt+C on the process column opens the process master in add mode. This needs the
        ' user's ProcessMaster_Add right; without it the whole handler stops here. Master_F3 is
        ' cleared before the dialog and read after it closes. A non-empty value is therefore the
        ' only signal that a process was saved, and an empty value ends the handler without
        ' touching the row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If Not ConfUserControl.MasterDetails.ProcessMaster_Add Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The process overlay list is reduced to the new name alone, at index 0, and that
            ' entry is selected.
            txtGridProcess.ListBox1.Items.Clear()
            txtGridProcess.ListBox1.Items.Add(Master_F3)
            txtGridProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_F3
            ' The new name is turned back into a code with lookup argument 206, which every
            ' process name in this handler uses. LoadProcessMaster then supplies the sequence,
            ' default MC and work area used below.
            Prc = LoadProcessMaster(C_MS.MasterName2Code(Master_F3, 206))
            ' Quantity starts from the header quantity in txtQty, formatted with
            ' ConfInventoryVij.QtyDecimal. Price, amount, wastage and labour charges start at
            ' zero.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(txtQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0.0#, 2.0#)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0.0#, 2.0#)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessSquence).Value = Prc.ProcessSquence
            ' Both MC columns take the name of the process's default MC. The bin takes the name of
            ' MasterMC2BinDefCode for that same MC, so the bin follows the MC chosen here.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = C_MS.MasterCode2Name(Prc.DefaultMC)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(Prc.DefaultMC)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(Prc.DefaultMC))
            ' Work area is filled only when the cell is blank after trimming, so a value that was
            ' typed or copied in survives; a cell holding Nothing also counts as blank.
            ' ProcessWorkArea 1 gives Out-Side Job Work, 0 gives In-house, and any other value
            ' gives Open Area. For example, a process stored with 2 fills Open Area.
            If Prc.ProcessWorkArea = 1 Then
                If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Out-Side Job Work"
            ElseIf Prc.ProcessWorkArea = 0 Then
                If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "In-house"
            Else
                If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Open Area"
            End If
            ' Mode and cost calculation are overwritten without any test, so a newly added process
            ' starts as Input Goods with NA. The modify path differs: it fills a mode only when
            ' the cell has none.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Input Goods"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = "NA"
            ' Worker and machine fall back to the names for the fixed codes 1448 and 1449, and
            ' only when their cells are blank after trimming.
            If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(1448)
            If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(1449)

            ' The row number is the GridNo of the row above plus one, or 1 on the first row. For
            ' example, if the row above holds 7, this row gets 8.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GridNo).Value) + 1
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = 1
            End If
            ' Both result fields are cleared so that a later check of either one does not see this
            ' name again. EnterKey_GridList is raised only after a successful add.
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        ' And binds tighter than Or, so this test reads as (Alt and M) or (Control and M), limited
        ' to the process column. The process master opens in modify mode for the code of the name
        ' in the cell, converted with CInt, and needs the ProcessMaster_Modify right. Here the
        ' result comes back in Master_AltM, and an empty value leaves the row unchanged.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.Alt = True And e.KeyCode = Keys.M _
                           Or e.Control = True And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.ProcessMaster_Modify Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = CInt(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206))
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()

            If Master_AltM = "" Then Exit Sub
            txtGridProcess.ListBox1.Items.Clear()
            txtGridProcess.ListBox1.Items.Add(Master_AltM)
            txtGridProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_AltM
            ' After a modify, the row is refilled from the reloaded master just as after an add.
            ' Quantity, price, amount, wastage and labour charges are therefore reset even when
            ' only the name changed.
            Prc = LoadProcessMaster(C_MS.MasterName2Code(Master_AltM, 206))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(txtQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0.0#, 2.0#)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0.0#, 2.0#)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessSquence).Value = Prc.ProcessSquence
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = C_MS.MasterCode2Name(Prc.DefaultMC)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(Prc.DefaultMC)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(Prc.DefaultMC))
            ' Unlike the add path, this step has only two cases. ProcessWorkArea 1 gives Out-Side
            ' Job Work, and any other value, including 2, gives In-house. A non-blank cell is
            ' again left alone.
            If Prc.ProcessWorkArea = 1 Then
                If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Out-Side Job Work"
            Else
                If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "In-house"
            End If
            ' Mode is filled only when the cell holds none, so a row already marked Input Goods or
            ' Cost Factor keeps its mode, while a blank row becomes Output Goods.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Output Goods"
            End If
            If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(1448)
            If Len(Trim(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value))) = 0 Then _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(1449)


            ' Row numbering follows the same rule as on add: the number of the row above plus one,
            ' or 1 on the first row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GridNo).Value) + 1
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = 1
            End If
            Master_AltM = ""
        End If

        ' F3 or Alt+C on the item column chooses the master by the row's mode. Any mode other than
        ' Cost Factor, including a blank one, adds an item through frmItem under the Item_Add
        ' right. Cost Factor adds a bill sundry through frmBSundry2 under the BillSundry_Add
        ' right. In both cases Master_F3 is cleared first, and an empty result after the dialog
        ' ends the handler.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
                If Not ConfUserControl.MasterDetails.Item_Add Then Exit Sub
                frmItem.Master_F3New = True
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                If Master_F3 = "" Then Exit Sub
                txtGridItem.ListBox1.Items.Clear()
                txtGridItem.ListBox1.Items.Add(Master_F3)
                txtGridItem.ListBox1.SelectedIndex = 0
                ' The item is reloaded by code, so the cell gets the stored name and the unit cell
                ' gets the main unit name. ParamYesNo is reset to N and labour charges to 0 for
                ' the new item.
                ItemMst = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_F3, 6))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = ItemMst.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ItemMst.MainUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = 0

                ' The unit choices are the main unit, then the alternate unit if its code differs
                ' from the main, then the sub unit if its code differs from both. For
                ' example, with codes main 5, alt 5 and sub 8, the list holds the names for 5 and
                ' 8.
                txtGridUnit.ListBox1.Items.Clear()
                txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.MainUnit))
                If Not ItemMst.MainUnit = ItemMst.AltUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.AltUnit))
                If Not ItemMst.AltUnit = ItemMst.SubUnit And Not ItemMst.MainUnit = ItemMst.SubUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.SubUnit))


                ' The conversion factors, and the text for each conversion direction, are copied
                ' into form-level fields. subConType 0 to 3 and AltConType 0 to 1 each pick an
                ' order of unit names joined by a slash. For example, with main Kg and alt Bag,
                ' AltConType 0 gives Bag/Kg and 1 gives Kg/Bag. Any other type value leaves the
                ' earlier text in place.
                tmpConFAU = ItemMst.AltConFact
                tmpConFSU = ItemMst.SubConFact
                If ItemMst.subConType = 0 Then
                    tmpSubContype = ItemMst.SubUnitName & "/" & ItemMst.AltUnitName
                End If
                If ItemMst.subConType = 1 Then
                    tmpSubContype = ItemMst.AltUnitName & "/" & ItemMst.SubUnitName
                End If
                If ItemMst.subConType = 2 Then
                    tmpSubContype = ItemMst.SubUnitName & "/" & ItemMst.MainUnitName
                End If
                If ItemMst.subConType = 3 Then
                    tmpSubContype = ItemMst.MainUnitName & "/" & ItemMst.SubUnitName
                End If
                If ItemMst.AltConType = 0 Then
                    tmpAltContype = ItemMst.AltUnitName & "/" & ItemMst.MainUnitName
                End If
                If ItemMst.AltConType = 1 Then
                    tmpAltContype = ItemMst.MainUnitName & "/" & ItemMst.AltUnitName
                End If
                ' The unit names are stored before GridCellEditCalculate runs on the quantity
                ' column, so that call runs with this item's names and factors already in the form
                ' fields.
                MainUnit = ItemMst.MainUnitName
                SubUnit = ItemMst.SubUnitName
                AltUnit = ItemMst.AltUnitName
                GridCellEditCalculate(GrdTag_Qty)
                ' The same parameter-group test used for F7 decides whether the parameter details
                ' of the row above are copied into this row. It applies only below the first row
                ' and only when ParamYesNo reads Y at this point.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then
                    If (C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)) = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value, 6))) Then
                        SavePrevParamDetail(KpGridW1.Grid.CurrentRow.Index - 1, KpGridW1.Grid.CurrentRow.Index)
                    End If
                End If
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            Else
                ' Cost Factor rows take bill sundries instead of items. The saved name is resolved
                ' with lookup argument 9, and LoadBSundryMaster supplies the stored name and a
                ' default value. That default goes into the quantity column, formatted with two
                ' decimals through KPCurrencyFormat.
                If Not ConfUserControl.MasterDetails.BillSundry_Add Then Exit Sub
                frmBSundry2.Master_F3New = True
                Master_F3 = ""
                frmBSundry2.KpBackScreen1.lblTitle.Text = "Bill Sundry - Add"
                frmBSundry2.ShowDialog(Me)
                frmBSundry2.Dispose()
                If Master_F3 = "" Then Exit Sub
                txtGridBS.ListBox1.Items.Clear()
                txtGridBS.ListBox1.Items.Add(Master_F3)
                txtGridBS.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = Master_F3

                BSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(Master_F3, 9))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = BSundry.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(BSundry.DefaultValue, 2.0#)
                ' The unit column shows how the sundry is fed. BSFedAs 0 to 6 map to Abs Amt, PMU,
                ' PAU, %, an empty label, PSU and Amt Equal To. For example, a sundry with BSFedAs
                ' 3 shows %. A value outside 0 to 6 leaves the unit cell unchanged.
                If BSundry.BSFedAs = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Abs Amt"
                ElseIf BSundry.BSFedAs = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PMU"
                ElseIf BSundry.BSFedAs = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PAU"
                ElseIf BSundry.BSFedAs = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "%"
                ElseIf BSundry.BSFedAs = 4 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ""
                ElseIf BSundry.BSFedAs = 5 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PSU"
                ElseIf BSundry.BSFedAs = 6 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Amt Equal To"
                End If

                ' Every other column is zeroed or emptied and BaseItem is set to N, so nothing
                ' from an earlier item or process on this row carries over into the cost factor.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = ""
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If

        ' Alt+M or Ctrl+M on the item column modifies the master named in the cell. Items use
        ' frmItem under Item_Modify, with the name resolved through argument 6. Cost Factor rows
        ' use frmBSundry2 under BillSundry_Modify, with argument 9. The row is rebuilt only when
        ' the dialog leaves a name in Master_AltM.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.Alt And e.KeyCode = Keys.M _
                           Or e.Control And e.KeyCode = Keys.M) Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
                If Not ConfUserControl.MasterDetails.Item_Modify Then Exit Sub
                frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                If Master_AltM = "" Then Exit Sub
                txtGridItem.ListBox1.Items.Clear()
                txtGridItem.ListBox1.Items.Add(Master_AltM)
                txtGridItem.ListBox1.SelectedIndex = 0
                ' Unlike the add path, ParamYesNo and labour charges keep their values here. The
                ' unit list, conversion texts and unit names are rebuilt exactly as on add, and
                ' then the quantity is recalculated.
                ItemMst = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_AltM, 6))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = ItemMst.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ItemMst.MainUnitName

                txtGridUnit.ListBox1.Items.Clear()
                txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.MainUnit))
                If Not ItemMst.MainUnit = ItemMst.AltUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.AltUnit))
                If Not ItemMst.AltUnit = ItemMst.SubUnit And Not ItemMst.MainUnit = ItemMst.SubUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(ItemMst.SubUnit))

                tmpConFAU = ItemMst.AltConFact
                tmpConFSU = ItemMst.SubConFact
                If ItemMst.subConType = 0 Then
                    tmpSubContype = ItemMst.SubUnitName & "/" & ItemMst.AltUnitName
                End If
                If ItemMst.subConType = 1 Then
                    tmpSubContype = ItemMst.AltUnitName & "/" & ItemMst.SubUnitName
                End If
                If ItemMst.subConType = 2 Then
                    tmpSubContype = ItemMst.SubUnitName & "/" & ItemMst.MainUnitName
                End If
                If ItemMst.subConType = 3 Then
                    tmpSubContype = ItemMst.MainUnitName & "/" & ItemMst.SubUnitName
                End If
                If ItemMst.AltConType = 0 Then
                    tmpAltContype = ItemMst.AltUnitName & "/" & ItemMst.MainUnitName
                End If
                If ItemMst.AltConType = 1 Then
                    tmpAltContype = ItemMst.MainUnitName & "/" & ItemMst.AltUnitName
                End If
                MainUnit = ItemMst.MainUnitName
                SubUnit = ItemMst.SubUnitName
                AltUnit = ItemMst.AltUnitName
                GridCellEditCalculate(GrdTag_Qty)

                Master_AltM = ""
            Else
                ' The bill sundry refresh matches the add path. The cell takes the saved name and
                ' the quantity takes its default value. The unit takes the label chosen by
                ' BSFedAs, and the remaining columns are cleared.
                If Not ConfUserControl.MasterDetails.BillSundry_Modify Then Exit Sub
                frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify Bill Sundry"
                frmBSundry2.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 9)
                frmBSundry2.ShowDialog(Me)
                frmBSundry2.Dispose()
                If Master_AltM = "" Then Exit Sub
                txtGridBS.ListBox1.Items.Clear()
                txtGridBS.ListBox1.Items.Add(Master_AltM)
                txtGridBS.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = Master_AltM
                BSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(Master_AltM, 9))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = BSundry.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(BSundry.DefaultValue, 2.0#)
                If BSundry.BSFedAs = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Abs Amt"
                ElseIf BSundry.BSFedAs = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PMU"
                ElseIf BSundry.BSFedAs = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PAU"
                ElseIf BSundry.BSFedAs = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "%"
                ElseIf BSundry.BSFedAs = 4 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ""
                ElseIf BSundry.BSFedAs = 5 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PSU"
                ElseIf BSundry.BSFedAs = 6 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Amt Equal To"
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = KPCurrencyFormat(0.0#, 2.0#)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = ""
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If

        ' Enter on an empty process cell shows the txtGridProcess lookup instead of moving on. The
        ' cell's display rectangle is measured relative to the grid, so the grid control's own
        ' Left and Top are added to place the overlay over the cell; the overlay also takes the
        ' cell's width. The text is cleared both before and after Focus.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = "" Then
            txtGridProcess.TextBox1.Text = ""
            txtGridProcess.TextBox1.SelectionStart = 1
            txtGridProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridProcess.Visible = True
            txtGridProcess.Focus()
            txtGridProcess.TextBox1.Text = ""
            txtGridProcess.TextBox1.SelectionStart = 1
            ' SendKeys types a space and then erases it. This leaves the box empty while still
            ' sending key input to it. The handler then raises EnterKey_NotValid and exits,
            ' skipping the recalculation and column move at the end.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Enter on an empty mode cell shows txtGridMode in the same way, but without the space and
        ' backspace keystrokes.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ModeType And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "" Then
            txtGridMode.TextBox1.Text = ""
            txtGridMode.TextBox1.SelectionStart = 1
            txtGridMode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridMode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridMode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridMode.Visible = True
            txtGridMode.Focus()
            txtGridMode.TextBox1.Text = ""
            txtGridMode.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            Exit Sub
        End If
        ' On Cost Factor rows the item cell uses the bill sundry lookup txtGridBS; on all other
        ' rows it uses the item lookup txtGridItem. Both are placed over the cell and primed as
        ' for the process column.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Cost Factor" Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = "" Then
                txtGridBS.TextBox1.Text = ""
                txtGridBS.TextBox1.SelectionStart = 1
                txtGridBS.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridBS.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridBS.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGridBS.Visible = True
                txtGridBS.Focus()
                txtGridBS.TextBox1.Text = ""
                txtGridBS.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                EnterKey_NotValid = True
                Exit Sub
            End If
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = "" Then
                txtGridItem.TextBox1.Text = ""
                txtGridItem.TextBox1.SelectionStart = 1
                txtGridItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGridItem.Visible = True
                txtGridItem.Focus()
                txtGridItem.TextBox1.Text = ""
                txtGridItem.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                EnterKey_NotValid = True
                Exit Sub
            End If
        End If

        ' Quantity, price and wastage share the single overlay txtGridQty, which is placed over
        ' whichever of the three cells is current when it is empty.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = "" Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True
            txtGridQty.Focus()
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ' Price reuses the quantity overlay, with the same placement and keystrokes.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = "" Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True
            txtGridQty.Focus()
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ' Wastage also reuses the quantity overlay.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Wastage And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = "" Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True
            txtGridQty.Focus()
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' The unit lookup is offered only on rows that are not Cost Factor; on Cost Factor rows
        ' the unit cell holds the sundry's label instead. It is shown without the keystroke pair.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "" Then
                txtGridUnit.TextBox1.Text = ""
                txtGridUnit.TextBox1.SelectionStart = 1
                txtGridUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGridUnit.Visible = True
                txtGridUnit.Focus()
                txtGridUnit.TextBox1.Text = ""
                txtGridUnit.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
                Exit Sub
            End If

        End If

        ' Enter on a filled item cell of a non-Cost Factor row opens the detail popup. An empty
        ' item cell never reaches this step, because the earlier lookup check exits first. The
        ' ProcessBom_ fields are cleared, then loaded from the row, and the popup receives the
        ' process, item and mode names.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
            ProcessBom_MC = ""
            ProcessBom_BIN = ""
            ProcessBom_WorkArea = ""
            ProcessBom_Worker = ""
            ProcessBom_Machine = ""
            ProcessBom_DefaultMC = ""
            ProcessBom_CostCal = ""
            ProcessBom_Remark = ""
            ProcessBom_Remark1 = ""
            ProcessBom_Labourcharges = 0.0#
            ProcessBom_WorkArea = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value
            ProcessBom_MC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
            ProcessBom_BIN = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
            ProcessBom_Worker = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value
            ProcessBom_Machine = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value
            ProcessBom_DefaultMC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value
            ProcessBom_Labourcharges = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value
            ProcessBom_TransferToFrom = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value
            ProcessBom_BaseItem = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value
            ProcessBom_WastageType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value
            ProcessBom_CostCal = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value
            ProcessBom_Remark = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark).Value
            ProcessBom_Remark1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark1).Value

            ' EnterKey_NotValid is raised, but the handler does not exit here, so the column move
            ' at the end still runs after the popup closes.
            EnterKey_NotValid = True
            frmProcessBOMPopUp.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
            frmProcessBOMPopUp.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
            frmProcessBOMPopUp.ProcessType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value
            frmProcessBOMPopUp.ShowDialog()
            frmProcessBOMPopUp.Dispose()
            ' Whatever the ProcessBom_ fields hold after the popup closes is written back to the
            ' row. If the popup changes nothing, the row keeps its values, except labour charges,
            ' which come back formatted to two decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = ProcessBom_WorkArea
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = ProcessBom_MC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = ProcessBom_BIN
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = ProcessBom_Worker
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = ProcessBom_Machine
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = ProcessBom_DefaultMC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = KPCurrencyFormat(ProcessBom_Labourcharges, 2.0#)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = ProcessBom_CostCal
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = ProcessBom_TransferToFrom
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = ProcessBom_BaseItem
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = ProcessBom_WastageType
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark).Value = ProcessBom_Remark
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark1).Value = ProcessBom_Remark1

        End If


        ' Enter on a filled unit cell opens the alternate and sub quantity dialog. It opens only
        ' when the item's main and alt unit names differ and the chosen unit is one of those two.
        ' For example, with main Kg, alt Bag and sub Gm, choosing Kg or Bag opens it, while
        ' choosing Gm does not.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
            ItemMst = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6))
            If ItemMst.MainUnitName <> ItemMst.AltUnitName Then
                If (ItemMst.MainUnitName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) _
                                Or (ItemMst.AltUnitName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) Then
                    ' The current alt and sub quantities are handed over in ProcessBom_AltUnitQty
                    ' and ProcessBom_SubUnitQty and read back after the dialog. Both are then
                    ' reset to 0, so the next use starts from zero.
                    ProcessBom_AltUnitQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    ProcessBom_SubUnitQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmProcessBomAltSub.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomAltSub.MainUnit = ItemMst.MainUnitName
                    frmProcessBomAltSub.AltUnit = ItemMst.AltUnitName
                    frmProcessBomAltSub.SubUnit = ItemMst.SubUnitName
                    frmProcessBomAltSub.SelectedUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                    frmProcessBomAltSub.ShowDialog()
                    frmProcessBomAltSub.Dispose()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = ProcessBom_AltUnitQty
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = ProcessBom_SubUnitQty
                    ProcessBom_AltUnitQty = 0.0#
                    ProcessBom_SubUnitQty = 0.0#
                End If
            End If
        End If

        ' This search for the next visible column to the right runs before any dialog below. If no
        ' column to the right is visible, ColIndex stays at the current column. For example, with
        ' the current cell in column 4, column 5 hidden and column 6 visible, ColIndex becomes 6.
        Dim ColIndex As Integer

        ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        J = ColIndex
        For K = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(K).Visible = True Then
                ColIndex = K
                Exit For
            End If
        Next
        ' Enter on a parameter cell holding Y opens a parameter dialog for the item's parameter
        ' group. The choice depends on whether a MaintainParaGridSetting equals 2. When the
        ' group's ParameterConfigType is 0, the inventory-wide setting is used; when it is 1, the
        ' group's own setting is used. A value of 2 opens frmProcessBomParam2 and any other value
        ' opens frmProcessBomParam. A ParameterConfigType other than 0 or 1 opens neither.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ParamYesNo And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then
            EnterKey_NotValid = True
            cmpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6))
            Grp = LoadItemGrpMaster(cmpCode)
            If Grp.ParameterConfigType = 0 Then
                If ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = 2 Then

                    ' Both dialogs receive the same inputs: the main quantity, the item and group
                    ' codes, ModMasterCode as the modify code, and the bin (argument 130), MC
                    ' (argument 11) and process codes with their names. GridNo gets the zero-based
                    ' row index, not the value in the GrdTag_GridNo cell.
                    frmProcessBomParam2.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    frmProcessBomParam2.ItemGrpCode = cmpCode
                    frmProcessBomParam2.ModifyCode = ModMasterCode
                    frmProcessBomParam2.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130)
                    frmProcessBomParam2.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11)
                    frmProcessBomParam2.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206)
                    frmProcessBomParam2.GridNo = KpGridW1.Grid.CurrentRow.Index
                    frmProcessBomParam2.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomParam2.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                    frmProcessBomParam2.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                    frmProcessBomParam2.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                    frmProcessBomParam2.ShowDialog()
                    frmProcessBomParam2.Dispose()
                Else
                    ' The other parameter form takes exactly the same inputs.
                    frmProcessBomParam.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    frmProcessBomParam.ItemGrpCode = cmpCode
                    frmProcessBomParam.ModifyCode = ModMasterCode
                    frmProcessBomParam.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130)
                    frmProcessBomParam.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11)
                    frmProcessBomParam.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206)
                    frmProcessBomParam.GridNo = KpGridW1.Grid.CurrentRow.Index
                    frmProcessBomParam.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomParam.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                    frmProcessBomParam.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                    frmProcessBomParam.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                    frmProcessBomParam.ShowDialog()
                    frmProcessBomParam.Dispose()
                End If
            ElseIf Grp.ParameterConfigType = 1 Then
                ' In this branch the group's own MaintainParaGridSetting decides between the two
                ' forms, in place of the inventory-wide setting.
                If Grp.MaintainParaGridSetting = 2 Then

                    frmProcessBomParam2.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    frmProcessBomParam2.ItemGrpCode = cmpCode
                    frmProcessBomParam2.ModifyCode = ModMasterCode
                    frmProcessBomParam2.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130)
                    frmProcessBomParam2.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11)
                    frmProcessBomParam2.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206)
                    frmProcessBomParam2.GridNo = KpGridW1.Grid.CurrentRow.Index
                    frmProcessBomParam2.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomParam2.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                    frmProcessBomParam2.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                    frmProcessBomParam2.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                    frmProcessBomParam2.ShowDialog()
                    frmProcessBomParam2.Dispose()
                Else
                    frmProcessBomParam.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    frmProcessBomParam.ItemGrpCode = cmpCode
                    frmProcessBomParam.ModifyCode = ModMasterCode
                    frmProcessBomParam.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130)
                    frmProcessBomParam.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11)
                    frmProcessBomParam.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206)
                    frmProcessBomParam.GridNo = KpGridW1.Grid.CurrentRow.Index
                    frmProcessBomParam.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomParam.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                    frmProcessBomParam.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                    frmProcessBomParam.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                    frmProcessBomParam.ShowDialog()
                    frmProcessBomParam.Dispose()
                End If
            End If
        End If

        ' For any key that reaches this point on a non-Cost Factor row, the unit list is rebuilt
        ' from the item in the row. It follows the same main, alt and sub rule as on item add, so
        ' the unit lookup matches the row's item after this key.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
            With C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6))
                txtGridUnit.ListBox1.Items.Clear()
                txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(.MainUnit))
                If Not .MainUnit = .AltUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(.AltUnit))
                If Not .AltUnit = .SubUnit And Not .MainUnit = .SubUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(.SubUnit))
            End With
        End If

        ' Only Enter recalculates the grid and moves the current cell; every other key ends the
        ' handler here.
        If e.KeyCode = Keys.Enter Then
            RecalculateGrid()
            ' And binds tighter than Or. The cursor therefore stays on this row when a different
            ' visible column was found and the current column is not 75, or when ColIndex is past
            ' 75; otherwise it goes to column 0 of the next row. For example, from column 3 with
            ' column 5 next visible, it moves to column 5. From the last visible column, ColIndex
            ' equals the current column, so the cursor drops to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColIndex > 75 Then
                ' ColIndex is the first visible column to the right, or the current column when
                ' none is visible.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
            Else
                ' Moving down needs a row below the current one; the first cell of that row
                ' becomes current.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        Else
            Exit Sub
        End If

    End Sub

End Class
