' Handles keystrokes in the packing-list voucher grid KpGridW1, and does nothing until a pending
' party reference (PenVchcode) has been chosen. On the item-name column, F3/Alt+C opens the item
' master to add an item, and Alt+M/Ctrl+M opens it to modify one. Either result comes back through
' GlobalConstant.Master_F3 or Master_AltM and is placed into the ListPackMaterial picker, which
' floats over the cell. Enter on an empty item cell opens that picker, while Enter on a filled one
' loads the item, shows its stock and opens the additional-field and description dialogs. Enter on
' the main-unit or packed-unit columns opens quantity entry, then the cursor moves to the next
' visible column or the next row. Row data is kept in vchData.GridInfo,
' udtAddFieldMultiple_Details and tmpUdtVchInfo, each indexed by the grid row index tmpR1.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterStuctures
Imports GALRAZO.GlobalConstant
Imports GALRAZO.GlobalVariables
Imports GALRAZO.ReportModule
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim i As Integer, k As Integer, tmpItemHelp As GALRAZO.NewMasterService.udtMasterItem, tmpLoop As Integer

        ' Guard for every key in the grid: with no pending reference selected, it shows a message,
        ' sends focus back to the party box and ignores the key.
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

        ' VB precedence reads the key test as (Alt+C) Or F3, and it applies only on the item-name
        ' column when EnterKey_GridList is False.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.Alt And e.KeyCode = Keys.C Or e.KeyCode = Keys.F3) And CompInfo.EnterKey_GridList = False Then
            'Inserting New Record
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            ' Master_F3 is cleared before the dialog, so it is still empty afterwards unless the
            ' add form wrote a new item name into it.
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""

            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' Blanks every cell of the current row so that values from the previous item do not
            ' stay beside the new name.
            For i = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Value = ""
            Next
            ' The picker list is loaded with only the new name, and that entry is selected, so
            ' confirming it picks exactly the item just created.
            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = GlobalConstant.Master_F3

            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
            ' Cleared after use so that a later F3 cannot pick up this name again.
            GlobalConstant.Master_F3 = ""

            ' The cell rectangle is relative to the grid, so KpGridW1's own Left/Top is added to
            ' place the picker exactly over the current cell in form coordinates.
            ListPackMaterial.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPackMaterial.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPackMaterial.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListPackMaterial.Visible = True
            ListPackMaterial.Focus()
            ListPackMaterial.TextBox1.SelectionStart = Len(ListPackMaterial.TextBox1.Text)

            If ListPackMaterial.ListBox1.Items.Count > 0 Then     'Agr List Me Kuch Data Na Ho To BackSpace Key Na Bheje Return MEssage Show Hogi
                ' Typing a space and then a backspace leaves the text as it was but makes the text
                ' box see an edit.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            End If
            ' Lets the queued keystrokes and the focus change be processed before the handler
            ' returns.
            Application.DoEvents()

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            ' Modify keeps the row's other cells, unlike the add path, and looks up the code of
            ' the name already in the cell.
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"

            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' An empty Master_AltM after the dialog means no modified name was handed back, so the
            ' grid is left as it was.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = GlobalConstant.Master_AltM
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode = Keys.F9 Then
            ' F9 deletes the row whatever column is current.
            KpGridW1_Row_DeleteRow(sender)
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) = 0 Then

            ' Enter on an empty item cell opens the picker with a blank filter, placed over the
            ' cell in the same way as the F3 path.
            ListPackMaterial.TextBox1.Text = ""
            ListPackMaterial.TextBox1.SelectionStart = 1
            ListPackMaterial.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPackMaterial.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPackMaterial.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListPackMaterial.Visible = True
            ListPackMaterial.Focus()
            ListPackMaterial.TextBox1.Text = ""
            ListPackMaterial.TextBox1.SelectionStart = 1

            If ListPackMaterial.ListBox1.Items.Count > 0 Then     'Agr List Me Kuch Data Na Ho To BackSpace Key Na Bheje Return MEssage Show Hogi
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                '=== Used to pick information regarding peculiar items ===
                tmpR1 = KpGridW1.Grid.CurrentRow.Index

                ' The code stored here is read again by the description block below, which does
                ' not look the name up a second time.
                vchData.GridInfo(tmpR1).ItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6)

                tmpItemHelp = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate)
                Application.DoEvents()

                ' Material centre and voucher date are refreshed from the form before the stock
                ' query, so the balance reflects what is on screen now.
                vchData.MatCent = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
                vchData.VchDate = txtDateNepali.TextDateBefore
                ' With the material-centre box visible, the balance is for that centre; otherwise
                ' the item's own MCName is passed in the centre position.
                If txtMatCent.TextBox1.Visible = True Then
                    getBal = GlobalConstant.C_MS.GetStk_Balance(tmpItemHelp.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0) 'False, lotcode)
                Else
                    getBal = GlobalConstant.C_MS.GetStk_Balance(tmpItemHelp.MasterCode, tmpItemHelp.MCName, vchData.VchDate, ModVchCode, 0, 0, False, 0) 'False, lotcode)
                End If
                ' GetGridMRP is passed a one-based row number; for example, grid row index 2
                ' passes 3.
                lblStk.Text = getBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                lblStk.Visible = True

                ' And binds tighter than Or, so the dialog opens when the item's PickItemInfo is 2
                ' with multiline additional fields shown in the item master, or when those fields
                ' are enabled but not shown in the item master, whatever PickItemInfo is.
                If tmpItemHelp.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And VchSer.udtMasterConfigAddFld.ShowInItmMaster Or VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False Then
                    CompInfo.EnterKey_NotValid = False
                    ' The subtitle tells the user which kind of sizing information the item is set
                    ' to pick: 0, 1 or 2.
                    If tmpItemHelp.PickItemInfo = 0 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf tmpItemHelp.PickItemInfo = 1 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf tmpItemHelp.PickItemInfo = 2 Then
                        frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If

                    ' The dialog receives the row index, the number of description fields and the
                    ' description character limit; tmpNotReure is set only for PickItemInfo 2.
                    frmAddFldMultiple.tmpItemGridSrno = tmpR1
                    frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                    frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                    If tmpItemHelp.PickItemInfo = 2 Then
                        frmAddFldMultiple.tmpNotReure = True
                    End If
                    udtAddFieldMultiple_Details(tmpR1).Info = Nothing  'WldValue should set to null before adding any Value
                    ' Copies the row's saved entries into the working array, growing it one slot
                    ' at a time; for example, three saved entries give indexes 0 to 2, each with
                    ' its three numbers and CopyToResult flag.
                    If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then
                        For tmpLoop = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                            ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop)
                            udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop).AddfldNumber1
                            udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop).AddfldNumber2
                            udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop).AddfldNumber3
                            udtAddFieldMultiple_Details(tmpR1).Info(tmpLoop).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(tmpLoop).CopyToResult
                        Next tmpLoop
                    End If
                    VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                    frmAddFldMultiple.tmpSeries = tmpSeriescode
                    frmAddFldMultiple.ShowDialog(Me)
                    ' Only OK writes the dialog's values back, through loadGridAddField and then
                    ' InsertGridAddFeildChanges for the same row; any other close only disposes
                    ' the form.
                    If frmAddFldMultiple.OKButtonClickYes = False Then
                        frmAddFldMultiple.Dispose()
                    Else
                        frmAddFldMultiple.Dispose()
                        loadGridAddField(tmpR1, 0)
                        InsertGridAddFeildChanges(tmpR1)
                    End If
                End If
            End If

            ' Runs after the additional-field block on the same Enter, so an item can show both
            ' dialogs one after the other.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                Dim tmpItemHelp1 As GALRAZO.NewMasterService.udtMasterItem
                tmpR1 = KpGridW1.Grid.CurrentRow.Index
                tmpItemHelp1 = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate)

                '=== Used to pick Item Description(Rate of Inch....etc) ===
                If tmpItemHelp1.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription And VchSer.udtMasterConfigDesFld.ShowInItmMaster Or VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False Then
                    ' The description dialog opens only while saving is enabled; UpdateRowSetting
                    ' below still runs when it is disabled.
                    If cmdSave.Enabled = True Then
                        CompInfo.EnterKey_NotValid = False
                        frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                        frmVchItemDesc.tmpItemGridSrno = tmpR1
                        frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                        frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                        If tmpItemHelp1.PickItemInfo = 1 Then
                            frmVchItemDesc.tmpNotReure = True  '== Multiple ITemDesc Entry Box Will Popup and Can Also send to Result.
                        End If
                        If tmpItemHelp1.PickItemInfo = 0 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                        ElseIf tmpItemHelp1.PickItemInfo = 1 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                        ElseIf tmpItemHelp1.PickItemInfo = 2 Then
                            frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                        End If
                        frmVchItemDesc.VchSer = VchSer
                        frmVchItemDesc.ShowDialog(Me)

                        tmptestEnter_ProcessComplete = False
                        frmVchItemDesc.Dispose()
                        ' Copies the twenty description slots of this row, indexes 0 to 19, into
                        ' Desc1 to Desc20 in that order.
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
                    UpdateRowSetting(tmpR1, 0, 0)
                End If
            End If


            ' Enter on the main-unit column reloads the item by the name now in the row and passes
            ' it to callAltSubQty for the alternate and sub quantities.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                Dim tmpItemHelp2 As GALRAZO.NewMasterService.udtMasterItem
                tmpR1 = KpGridW1.Grid.CurrentRow.Index
                tmpItemHelp2 = GALRAZO.NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value, 6), "", True, vchData.Party, vchData.VchType, vchData.VchDate)
                callAltSubQty(tmpItemHelp2)
            End If

            ' Enter on the packed-unit column opens the pending-packing picker and passes it the
            ' row's current packed quantities, so the picker starts from what is already entered.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PackedUnit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0 Then
                FrmPendPackList.ModVchCode = ModVchCode
                FrmPendPackList.lblItem.Text = "Packing Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
                FrmPendPackList.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value
                FrmPendPackList.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value
                FrmPendPackList.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value
                FrmPendPackList.FormID = FormID
                ' The item serial number is one-based (row index plus 1); the lot serial is always
                ' 1, and the voucher type passed is the fixed value 35.
                FrmPendPackList.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                FrmPendPackList.LotGridSrno = 1
                FrmPendPackList.Vchcode = PenVchcode
                FrmPendPackList.Vchdate = txtDateNepali.TextDateBefore
                FrmPendPackList.MCCode = vchData.MatCent
                FrmPendPackList.Vchtype = 35
                FrmPendPackList.temVchType = PenVchtype
                FrmPendPackList.temRefCode = PenRefCode

                ' Only the picker's OK hands back its totals; Esc or Quit leaves the line as it was.
                If FrmPendPackList.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' On OK, all three quantity cells are overwritten, each formatted with its own
                ' configured number of decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value = GlobalConstant.KPQuantityFormat(FrmPendPackList.tmpItemMainQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value = GlobalConstant.KPQuantityFormat(FrmPendPackList.tmpItemAltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value = GlobalConstant.KPQuantityFormat(FrmPendPackList.tmpItemSubQty, ConfInventoryVij.SubUnitDecimal)
                ' Units and value change only when a non-zero main quantity comes back, so a zero
                ' result keeps the old units and amount.
                If FrmPendPackList.tmpItemMainQty <> 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedUnit).Value = FrmPendPackList.tmpItemMainUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltUnit).Value = FrmPendPackList.tmpItemAltUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubUnit).Value = FrmPendPackList.tmpItemSubUnit
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Value).Value = GlobalConstant.KPCurrencyFormat(FrmPendPackList.tmpItemGrdAmt, 2)
                End If
                End If
                ' Disposal and the row refresh run after either dialog result.
                FrmPendPackList.Dispose()
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)

            End If

            If e.KeyCode = Keys.Enter Then
                ' i starts at the current column, so if it stays unchanged the search found no
                ' later visible column.
                i = KpGridW1.Grid.CurrentCell.ColumnIndex
                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                        i = k
                        Exit For
                    End If
                Next
                ' This reads current <> i And (current <> 75 Or i > 75). For example, from
                ' column 3 with column 5 the next visible one, k stops
                ' at 5 and the cursor moves there. When no later column is visible, i keeps the
                ' current index and the cursor goes to column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75) Then
                    ' k equals i here, because the loop left at the first visible column after the
                    ' current one.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    ' With no visible column to the right, the cursor wraps to the first cell of
                    ' the next row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub

End Class
