' Handles the keys pressed in two in-cell editors of the packing-list voucher grid: the item pick
' list and the description box. On the item list, F3 or Alt+C opens the item master to add an
' item, and Alt+M or Ctrl+M opens it to modify one; the saved name comes back through Master_F3 or
' Master_AltM into the list. Enter writes the picked item into the current cell, blanks and
' refills the row with default quantities, units, conversion labels and packing numbers, shows the
' stock balance and moves the cell. It can then open the additional-field and item-description
' dialogs, whose results go into vchData.GridInfo for the row. The description box writes its text
' on Enter and moves to the next visible column or the next row, working through the same
' form-level state (vchData, VchSer, tmpR1, the EnterKey flags).
Imports VB = Microsoft.VisualBasic
Imports GALRAZO

Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form


    'Added Field Pick in a Cell

    Private Sub ListPackMaterial_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPackMaterial.Text_KeyDown


        ' F3 and Alt+C both add a new item, and the branch does nothing unless the user's
        ' configuration allows adding to the item master.
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            ' The add screen is flagged as a new entry and Master_F3 is cleared first, so only a
            ' non-empty Master_F3 after the dialog closes counts as a saved item in the check
            ' below.
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            ' Shown modally, so the lines below run only after the item screen closes; disposing
            ' the default instance means the next use of frmItem builds a new one.
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub

            ' The new name becomes the list's only entry and is selected, so a following Enter
            ' picks exactly that item; both hand-over fields are then cleared so a later check
            ' cannot see a stale name.
            Call ListPackMaterial.ListBox1.Items.Clear()
            Call ListPackMaterial.ListBox1.Items.Add(Master_F3)
            ListPackMaterial.ListBox1.SelectedIndex = 0

            ListPackMaterial.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            ' Modify needs the Item_Modify permission; the item to edit is found by turning the
            ' name in the list's text box into its code under the Item master type.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = (C_MS.MasterName2Code(ListPackMaterial.TextBox1.Text, ConstMasters.Item, 0))
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Only a non-empty Master_AltM after the dialog replaces the list contents with the
            ' modified name.
            If Master_AltM = "" Then Exit Sub

            Call ListPackMaterial.ListBox1.Items.Clear()
            Call ListPackMaterial.ListBox1.Items.Add(Master_AltM)
            ListPackMaterial.ListBox1.SelectedIndex = 0

            ListPackMaterial.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode = Keys.Enter Then
            Dim clm As Integer
            Dim tempColumn As Integer
            ' The form moves the cell on itself (and may open the line's dialogs): the Tab the list sends after this Enter would move it further.
            ListPackMaterial.StopValidListAfterEnter = True

            ' Every cell of the current row is blanked before the pick, so choosing an item
            ' replaces the whole line rather than mixing with the previous item's values.
            For clm = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(clm).Value = ""
            Next clm

            ' tempColumn ends as the first visible column right of the current one, or the current
            ' column if none is visible; after the loop clm equals that column when Exit For was
            ' hit, otherwise ColumnCount, and the move below uses clm.
            tempColumn = KpGridW1.Grid.CurrentCell.ColumnIndex

            'Sel First Next Avl. Column
            For clm = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(clm).Visible = True Then
                    tempColumn = clm
                    Exit For
                End If
            Next clm


            'Pick Values
            ListPackMaterial.TextBox1.Text = ListPackMaterial.ListBox1.Text
            ' The list's highlighted entry goes into the current cell, which is the only non-empty
            ' cell of the row at this point.
            KpGridW1.Grid.CurrentCell.Value = ListPackMaterial.TextBox1.Text
            KpGridW1.Focus()

            'Load Variables
            Dim tmpMaterialDet As NewMasterService.udtMasterItem


            ' The item is looked up from the row's item-name column, so its details match the pick
            ' only when the current cell is that column; any other column was blanked above, so an
            ' empty name is passed.
            tmpMaterialDet = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, ConstMasters.Item, 0), "", False, 0, 9, System.DateTime.MinValue, 0)

            ' Location and date are stored on vchData before the balance query, so the query and
            ' later steps use the same values as the header fields.
            vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
            vchData.VchDate = txtDateNepali.TextDateBefore

            ' With the location box visible the balance is for the chosen location; when it is
            ' hidden, the item's own MCName field is passed in that position instead.
            If txtMatCent.TextBox1.Visible = True Then
                getBal = C_MS.GetStk_Balance(tmpMaterialDet.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            Else
                getBal = C_MS.GetStk_Balance(tmpMaterialDet.MasterCode, tmpMaterialDet.MCName, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            End If

            ' GetGridMRP takes a one-based row number, hence the + 1; the third row (index 2)
            ' passes 3.
            lblStk.Text = getBal.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
            lblStk.Visible = True
            ListPackMaterial.Visible = False

            ' The row was just blanked to empty strings, which VB's = treats as equal to Nothing,
            ' so this default fill runs on each pick except when the picked value itself went into
            ' the main-quantity column.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                ' Unit cells hold names converted from the item's unit codes; the conversion
                ' labels further down are built from these names, so these cells must be filled
                ' first.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.MainUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.AltUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.SubUnit)

                ' Packing number and marka both default to the voucher number, a slash and the
                ' one-based row, so voucher 12 on row index 4 gives "12/5".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackingNo).Value = txtVchNo.TextBox1.Text & "/" & CStr(KpGridW1.Grid.CurrentRow.Index + 1)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Marka).Value = txtVchNo.TextBox1.Text & "/" & CStr(KpGridW1.Grid.CurrentRow.Index + 1)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.MainUnit)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.AltUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubUnit).Value = C_MS.MasterCode2Name(tmpMaterialDet.SubUnit)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"

                ' Conversion factors are formatted with the configured decimals for the alternate
                ' and sub units respectively.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(tmpMaterialDet.AltConFact, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(tmpMaterialDet.SubConFact, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrossWeight).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Value).Value = "0.00"
                'ConFactor Type



                'ConFType Main Unit Equi
                If tmpMaterialDet.AltConType = 0 Then
                    ' AltConType 0 labels the factor as alternate per main unit, any other value
                    ' as main per alternate; with main unit Pcs and alternate Box, 0 gives
                    ' "Box/Pcs".
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                End If

                'ConFType Sub Unit Equi
                If tmpMaterialDet.subConType = 0 Then
                    ' subConType chooses one of four label orders: 0 sub/alt, 1 alt/sub, 2
                    ' sub/main, 3 main/sub; any other value leaves the cell as blanked above.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                ElseIf tmpMaterialDet.subConType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                ElseIf tmpMaterialDet.subConType = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                ElseIf tmpMaterialDet.subConType = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                End If
            End If


            ' And binds tighter than Or here. When a visible column was found to the right,
            ' tempColumn is above the current column, so the test holds even at column 85 and the
            ' cell moves to clm; with none found, column 0 instead wraps to the first cell of the
            ' next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tempColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tempColumn > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(clm)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Call UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)


            ' tmpR1 is read after the move above, so the dialogs below address whichever row is
            ' now current.
            tmpR1 = KpGridW1.Grid.CurrentRow.Index

            'Added Field Entry for each code in Grid

            If (tmpMaterialDet.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) Or
            (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
                ' The dialog opens for every item when additional fields are not shown in the item
                ' master, but only for items with PickItemInfo 2 when they are; both cases need at
                ' least one field, the series AddFld flag and multiline entry.
                EnterKey_NotValid = False

                ' The second title line names the kind of sizing information the item asks for; a
                ' PickItemInfo outside 0 to 2 leaves both titles unchanged.
                If tmpMaterialDet.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf tmpMaterialDet.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf tmpMaterialDet.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If
                ' The dialog gets the row index, the series' description-field count and character
                ' limit, and, for PickItemInfo 2, tmpNotReure set True.
                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
                If tmpMaterialDet.PickItemInfo = 2 Then
                    frmAddFldMultiple.tmpNotReure = True
                End If
                ' The row's staging copy is cleared, then refilled from the saved row data one
                ' entry at a time, ReDim Preserve growing it by one each pass and copying the
                ' three numbers and CopyToResult; when the saved Info is Nothing, IsArray is False
                ' and the copy stays Nothing.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing

                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                    For cnt1 As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(cnt1)
                        udtAddFieldMultiple_Details(tmpR1).Info(cnt1).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(cnt1).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(cnt1).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(cnt1).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(cnt1).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(cnt1).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(cnt1).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(cnt1).CopyToResult
                    Next
                End If

                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                frmAddFldMultiple.tmpSeries = tmpSeriescode

                ' Only OK applies the result, running loadGridAddField and
                ' InsertGridAddFeildChanges for the row; cancelling just disposes the dialog and
                ' leaves the staging copy as refilled above.
                frmAddFldMultiple.ShowDialog(Me)
                If frmAddFldMultiple.OKButtonClickYes = False Then
                    frmAddFldMultiple.Dispose()
                Else
                    frmAddFldMultiple.Dispose()
                    loadGridAddField(tmpR1, 0)
                    Call InsertGridAddFeildChanges(tmpR1)
                End If

            End If


            ' udtVchItemDesFld is reset to 21 empty slots (0 to 20) on each Enter, whether or not
            ' the description dialog opens.
            ReDim udtVchItemDesFld(20)
            ' As with additional fields: every item when descriptions are not shown in the item
            ' master, otherwise only items with PickItemInfo 1; the dialog also needs Save
            ' enabled, while UpdateRowSetting below runs either way.
            If (tmpMaterialDet.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True) Or
                (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then
                If cmdSave.Enabled Then
                    EnterKey_NotValid = False

                    frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemName).Value
                    frmVchItemDesc.tmpItemGridSrno = tmpR1
                    frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                    frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                    If tmpMaterialDet.PickItemInfo = 1 Then
                        frmVchItemDesc.tmpNotReure = True
                    End If

                    If tmpMaterialDet.PickItemInfo = 0 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf tmpMaterialDet.PickItemInfo = 1 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf tmpMaterialDet.PickItemInfo = 2 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If

                    ' The series settings are handed to the dialog before it is shown modally.
                    frmVchItemDesc.VchSer = VchSer
                    frmVchItemDesc.ShowDialog(Me)
                    tmptestEnter_ProcessComplete = False
                    frmVchItemDesc.Dispose()


                    ' Description slots 0 to 19 of tmpUdtVchInfo for the row are copied into Desc1
                    ' to Desc20 whether or not the dialog was confirmed, so ItemDesc for that row
                    ' must hold at least 20 entries by now.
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
                Call UpdateRowSetting(tmpR1, 0, 0)
            End If

        End If
    End Sub

    Private Sub ListPackMaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPackMaterial.Load

    End Sub

    ''' <summary>
    ''' The description box hides itself whenever it loses focus, so clicking elsewhere leaves the
    ''' grid cell without the typed text.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub
    Private Sub txtDescription_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        Dim clm As Integer
        Dim tempColumn As Integer
        ' The next visible column is found on every key press, before the key is checked; as in
        ' the item list, clm ends at that column, or at ColumnCount when none is visible.
        tempColumn = KpGridW1.Grid.CurrentCell.ColumnIndex

        For clm = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(clm).Visible = True Then
                tempColumn = clm
                Exit For
            End If
        Next clm

        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Enter writes the box's text into the current cell, then hides the box and clears it
            ' for the next edit.
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus()
            txtDescription.TextBox1.Text = ""
            ' DoEvents lets pending window messages, such as the focus change just made, be
            ' handled before the row is updated.
            System.Windows.Forms.Application.DoEvents()
            Call UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)
            ' clm below ColumnCount means the search found a visible column; while the current
            ' column is still the one searched from, that column is greater, so the 40 test never
            ' blocks the move. At column 38 with 39 hidden and 40 visible the cell moves to 40; at
            ' the last column it goes to column 0 of the next row.
            If clm < KpGridW1.Grid.ColumnCount And (KpGridW1.Grid.CurrentCell.ColumnIndex <> tempColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 40 Or tempColumn > 40) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(clm)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub
End Class
