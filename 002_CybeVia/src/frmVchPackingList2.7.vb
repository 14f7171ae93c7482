' Handles keystrokes in the packing-list item grid, turning a key in a given column into a lookup
' list, a master or detail dialog, or a cursor move. No key is acted on until a pending reference
' (PenVchcode) is chosen. In the item-name column, Alt+C or F3 adds an item master, Alt+M or
' Ctrl+M modifies one, and Return either opens the ListPackMaterial list over an empty cell or,
' for a filled cell, resolves the item, shows its stock and opens the additional-field and
' description dialogs the series settings call for. Return in the main-unit and packed-unit
' columns opens the sub-quantity and pending-packing pickers, and then moves to the next visible
' cell. Results come back through shared fields such as GlobalConstant.Master_F3, Master_AltM,
' tmpUdtVchInfo and the picker's tmpItem totals, and are copied into vchData.GridInfo and the grid
' row.
Imports Microsoft.VisualBasic.PowerPacks
Imports GALRAZO

Partial Public Class frmVchPackingList2
    Inherits Form

    ''' <summary>
    ''' The top-level branches are tried in order and only the first match runs, except the final
    ''' Else, whose separate Ifs can all fire on one Return: a filled item-name cell runs both the
    ''' additional-field and the description steps before the cursor moves.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim tmpC As Integer
        Dim tmpCntr1 As Integer, tmpCntr2 As Integer
        Dim tmpUDTMasterItem As NewMasterService.udtMasterItem

        ' Every key, F9 and plain Return included, is refused while no pending reference is
        ' chosen, and focus goes back to the party box.
        If PenVchcode = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Pending Party Ref. Not Selected"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParty.Focus()
            Exit Sub
        End If

        '-----------------------------------------------------------------------------
        '                Item Add at Runtime
        '-----------------------------------------------------------------------------
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And ((e.Alt = True And e.KeyCode = Keys.C) Or e.KeyCode = Keys.F3) And CompInfo.EnterKey_GridList = False Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            ' Master_F3 is emptied before the dialog, so a non-empty value afterwards can only
            ' have been set while frmItem was open; still empty means nothing came back and the
            ' handler exits.
            frmItem.Master_F3New = True : GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The whole row is blanked so values from a previous item are not left beside the new
            ' name.
            For tmpCntr1 = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCntr1).Value = ""
            Next tmpCntr1

            ' The list holds just the new name, selected, so list, text box and cell all show the
            ' same item.
            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = GlobalConstant.Master_F3
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3

            ' Cleared after use so the next add starts from an empty value.
            GlobalConstant.Master_F3 = ""

            ' The cell rectangle is relative to the grid, so the grid's own offset is added to
            ' place the list over the cell on the form; a cell at (120, 40) in a grid at (10, 200)
            ' puts the list at (130, 240).
            ListPackMaterial.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPackMaterial.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPackMaterial.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListPackMaterial.Visible = True : ListPackMaterial.Focus()
            ' Puts the caret after the item name.
            ListPackMaterial.TextBox1.SelectionStart = Len(ListPackMaterial.TextBox1.Text)
            If ListPackMaterial.ListBox1.Items.Count > 0 Then
                ' Types and erases one character in the focused list, leaving its text unchanged
                ' while still passing two keystrokes through its key handling; here the list
                ' always has exactly one entry, so this always runs.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' Lets the queued keystrokes be processed before the handler returns.
            Application.DoEvents()
            '-----------------------------------------------------------------------------
            '                Item Modify at Runtime
            '-----------------------------------------------------------------------------
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' Uses the same name-to-code lookup with 6 that the Return branch uses for items.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM means nothing came back; unlike Add, the other cells keep their
            ' values and the list is filled but not shown.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = GlobalConstant.Master_AltM
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.F9 Then                 'Delete the Row
            KpGridW1_Row_DeleteRow(sender)
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) = 0 Then
            ListPackMaterial.TextBox1.Text = "" : ListPackMaterial.TextBox1.SelectionStart = 1
            ListPackMaterial.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPackMaterial.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPackMaterial.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListPackMaterial.Visible = True : ListPackMaterial.Focus()
            ListPackMaterial.TextBox1.Text = "" : ListPackMaterial.TextBox1.SelectionStart = 1
            ' The key replay runs only when the list still holds entries from earlier use.
            If ListPackMaterial.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                ' tmpR1 is the zero-based grid row and indexes vchData.GridInfo, MasterStuctures
                ' and tmpUdtVchInfo directly, so grid row 0 is entry 0 of each.
                tmpR1 = KpGridW1.Grid.CurrentRow.Index
                ' ItemCode is stored here and read back by the description step below and by the
                ' main-unit step.
                vchData.GridInfo(tmpR1).ItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0)

                '---------------------------------------Update Some Values
                tmpUDTMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                System.Windows.Forms.Application.DoEvents()
                ' The material centre is re-read from its box on every Return, so a change there
                ' takes effect for the next item.
                vchData.MatCent = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)

                vchData.VchDate = txtDateNepali.TextDateBefore
                ' With the material-centre box hidden, the stock is taken for the item's own
                ' MCName instead.
                If txtMatCent.TextBox1.Visible = True Then
                    getBal = GlobalConstant.C_MS.GetStk_Balance(tmpUDTMasterItem.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    getBal = GlobalConstant.C_MS.GetStk_Balance(tmpUDTMasterItem.MasterCode, tmpUDTMasterItem.MCName, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
                ' GetGridMRP gets a one-based row number: grid row 0 is passed as 1.
                lblStk.Text = getBal.StkBalanceString + "  " + GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                lblStk.Visible = True

                ' And binds tighter than Or, so this is (PickItemInfo = 2 with ShowInItmMaster on)
                ' or (any PickItemInfo with ShowInItmMaster off), both needing fields, AddFld and
                ' multiline; PickItemInfo 0 with ShowInItmMaster True skips the dialog, with False
                ' it opens it.
                If tmpUDTMasterItem.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True Or (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
                    CompInfo.EnterKey_NotValid = False
                    ' PickItemInfo values other than 0, 1 and 2 leave both labels as they were.
                    If tmpUDTMasterItem.PickItemInfo = 0 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf tmpUDTMasterItem.PickItemInfo = 1 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf tmpUDTMasterItem.PickItemInfo = 2 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If
                    frmAddFldMultiple.tmpItemGridSrno = tmpR1
                    frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                    frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar

                    ' tmpNotReure is set here only for PickItemInfo 2.
                    If tmpUDTMasterItem.PickItemInfo = 2 Then frmAddFldMultiple.tmpNotReure = True
                    ' The per-row scratch copy is reset and rebuilt one slot at a time with ReDim
                    ' Preserve; a row with three entries ends with indices 0 to 2, and a row with
                    ' no array leaves it Nothing.
                    MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info = Nothing
                    If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                        For tmpC = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                            ReDim Preserve MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(tmpC)
                            MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(tmpC).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpC).AddfldNumber1
                            MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(tmpC).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpC).AddfldNumber2
                            MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(tmpC).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpC).AddfldNumber3
                            MasterStuctures.udtAddFieldMultiple_Details(tmpR1).Info(tmpC).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpC).CopyToResult
                        Next
                    End If

                    VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                    frmAddFldMultiple.tmpSeries = tmpSeriescode

                    ' The row's results are read by loadGridAddField and InsertGridAddFeildChanges
                    ' only after OK and after the dialog is disposed, so they must be held outside
                    ' the dialog.
                    frmAddFldMultiple.ShowDialog(Me)
                    If frmAddFldMultiple.OKButtonClickYes = False Then
                        frmAddFldMultiple.Dispose()
                    Else
                        frmAddFldMultiple.Dispose()
                        loadGridAddField(tmpR1, Nothing)
                        InsertGridAddFeildChanges(tmpR1)
                    End If
                End If

            End If

            ' A second, independent block with the same test; it relies on ItemCode having just
            ' been set above.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                tmpR1 = KpGridW1.Grid.CurrentRow.Index
                tmpUDTMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                ' Same precedence as the additional-field test, with PickItemInfo 1 and the
                ' description settings.
                If tmpUDTMasterItem.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then
                    ' The dialog opens only while saving is enabled, but the row update below runs
                    ' either way.
                    If cmdSave.Enabled = True Then
                        CompInfo.EnterKey_NotValid = False
                        frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmVchItemDesc.tmpItemGridSrno = tmpR1
                        frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                        frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                        If tmpUDTMasterItem.PickItemInfo = 1 Then frmVchItemDesc.tmpNotReure = True
                        If tmpUDTMasterItem.PickItemInfo = 0 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                        ElseIf tmpUDTMasterItem.PickItemInfo = 1 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                        ElseIf tmpUDTMasterItem.PickItemInfo = 2 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                        End If
                        frmVchItemDesc.VchSer = VchSer
                        frmVchItemDesc.ShowDialog(Me)
                        tmptestEnter_ProcessComplete = False
                        frmVchItemDesc.Dispose()
                        ' Slots 0 to 19 of ItemDesc map to Desc1 to Desc20, so the row's ItemDesc
                        ' must hold at least twenty entries.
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
                    UpdateRowSetting_FromGrid(tmpR1, 0, Nothing)
                End If
            End If

            ' Return in the main-unit column loads the row's item and hands it to callAltSubQty.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                tmpR1 = KpGridW1.Grid.CurrentRow.Index
                Dim tmpUDT As NewMasterService.udtMasterItem
                tmpUDT = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                callAltSubQty(tmpUDT)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PackedUnit And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                ' The picker gets the row's context: current packed quantities as starting values,
                ' a one-based row number (grid row 2 is 3), lot row 1, voucher type 35 and the
                ' pending voucher's code, type and reference.
                FrmPendPackList.ModVchCode = ModVchCode

                FrmPendPackList.lblItem.Text = "Packing Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
                FrmPendPackList.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value
                FrmPendPackList.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value
                FrmPendPackList.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value
                FrmPendPackList.FormID = FormID
                FrmPendPackList.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                FrmPendPackList.LotGridSrno = 1
                FrmPendPackList.Vchcode = PenVchcode
                FrmPendPackList.Vchdate = txtDateNepali.TextDateBefore
                FrmPendPackList.MCCode = vchData.MatCent
                FrmPendPackList.Vchtype = 35
                FrmPendPackList.temVchType = PenVchtype
                FrmPendPackList.temRefCode = PenRefCode
                ' The party code comes from txtParty2, looked up with 2.
                FrmPendPackList.PartyCode = GlobalConstant.C_MS.MasterName2Code(txtParty2.TextBox1.Text, 2, 0)

                ' Only the picker's OK hands back its totals; Esc or Quit leaves the line as it was.
                If FrmPendPackList.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The quantities are rewritten with the configured decimals, even if nothing was
                ' picked.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value = KPQuantityFormat(FrmPendPackList.tmpItemMainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value = KPQuantityFormat(FrmPendPackList.tmpItemAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value = KPQuantityFormat(FrmPendPackList.tmpItemSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' Units and value are taken only when a main quantity came back; otherwise the row
                ' keeps its units and value, while the quantities above are still rewritten.
                If FrmPendPackList.tmpItemMainQty <> 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedUnit).Value = FrmPendPackList.tmpItemMainUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltUnit).Value = FrmPendPackList.tmpItemAltUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubUnit).Value = FrmPendPackList.tmpItemSubUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Value).Value = GlobalConstant.KPCurrencyFormat(FrmPendPackList.tmpItemGrdAmt, 2)
                End If
                End If

                ' Disposed only after its totals have been read.
                FrmPendPackList.Dispose()

                ' The row is recalculated whether the picker was confirmed or not.
                UpdateRowSetting_FromGrid(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)
            End If

            ' Return moves the cursor after any step above has run.
            If e.KeyCode = Keys.Return Then                     'Go to next Row
                tmpC = KpGridW1.Grid.CurrentCell.ColumnIndex
                tmpCntr1 = tmpC
                ' Finds the first visible cell to the right; from column 3 with column 4 hidden
                ' and 5 visible, tmpC becomes 5, and with none visible tmpC stays 3.
                For tmpCntr2 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCntr2).Visible = True Then
                        tmpC = tmpCntr2 : Exit For
                    End If
                Next
                ' After Exit For, tmpCntr2 equals tmpC, so the move goes to the found column; when
                ' nothing was found tmpC equals the current column and the cursor wraps instead.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (tmpC > 75 And KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCntr2)
                Else
                    ' Wraps to the first column of the next row, which has to exist.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub

End Class
