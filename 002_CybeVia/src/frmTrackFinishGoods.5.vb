' Handles key presses inside the finished-goods grid, turning them into master lookups, master add
' and modify dialogs, parameter-detail dialogs and moves from cell to cell. Each key is tested in
' a fixed order: row delete, the finished-goods reference picker, item-column and process-column
' actions, the parameter-detail dialog on the main-unit column, parameter configuration and
' predefined lists for the five parameter columns, and finally movement to the next visible cell.
' Popups and dialogs hand values back through shared fields such as Master_F3, Master_AltM,
' CompInfo.YesNoClick and ConfigParam, which are cleared or read around each modal call. Every
' branch that opens a popup list exits before the shared navigation step; the finished-goods
' branch runs its own copy of that step first.
Imports GALRAZO

Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by KpGridW1 with the key that was pressed. Every decision below reads the current row
    ''' and column of KpGridW1.Grid, so the grid needs a current cell and row when this runs. Dialog
    ''' results are copied back into that same row after each modal call returns.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Loop counter of the next-visible-column search. After Exit For it also serves as the
        ' target column index for the move.
        Dim tmpCount0 As Integer
        Dim tmpColumnIndex As Integer
        ' Reused. It is filled by the item-add branch and again by the non-Normal parameter-window
        ' branch.
        Dim ItemInfo As NewMasterService.udtMasterItem
        Dim ItemInfoGrp As MasterStuctures.udtMasterItemGrp
        ' Holds the tracking rows read back after the Normal parameter dialog is accepted.
        Dim rsTrack As ADODB.Recordset

        ' F9 removes the current row and recalculates the grid, then returns, so F9 never reaches
        ' lookups or navigation.
        If e.KeyCode = Keys.F9 Then
            Call KpGridW1_Row_DeleteRow(sender)
            RecalculateGrid()
            Exit Sub
        End If

        ' Escape is only flagged as handled here. Processing continues, and Handled is set again
        ' at the end of the method.
        If e.KeyCode = Keys.Escape Then e.Handled = True

        ' In finished-goods voucher mode, Enter on an empty item-name cell opens the
        ' finished-goods reference picker instead of the item master list used further down. All
        ' three tests must hold; otherwise the key falls through to the general item-column
        ' handling.
        If AdjRecType = eAdjustmentRecType.FinishGoodVch Then
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value)) = 0 Then

                ' The list is reloaded before it is shown. The text box is then cleared and laid
                ' exactly over the current cell by adding the cell's display-rectangle offsets to
                ' the grid control's own Left and Top.
                Call LoadFinishGoodsRef(FinishGoodsList)
                txtRefFinishGoods.Text = ""
                txtRefFinishGoods.SelectionStart = 1
                txtRefFinishGoods.Visible = True
                txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Call txtRefFinishGoods.Focus()
                ' The list sits 5 pixels below the overlay text box and spans the full grid width.
                FinishGoodsList.Left = KpGridW1.Left
                FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
                FinishGoodsList.Visible = True
                FinishGoodsList.Width = KpGridW1.Width
                ' Visible was just set True, so in effect only the item count decides this. When
                ' the list has items, focus moves to it with its top visible item selected;
                ' otherwise focus stays in the text box.
                If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                    FinishGoodsList.TopItem.Selected = True
                    FinishGoodsList.Focus()
                End If


                ' This is the same next-visible-column search and move as the general Enter
                ' handling at the end of the method, repeated here because this branch exits
                ' first. Example: current column 2, with column 3 hidden and column 4 visible,
                ' gives tmpColumnIndex = 4.
                tmpColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                For tmpCount0 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCount0).Visible = True Then
                        tmpColumnIndex = tmpCount0
                        Exit For
                    End If
                Next
                ' And binds tighter than Or. For a current column index up to 75, the cell moves
                ' right when a visible column was found. Otherwise it goes to the next row's
                ' item-name cell, or to cmdSave on the last row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumnIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpColumnIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCount0)
                Else
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        Call cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ItemName)
                    End If
                End If


                Exit Sub
            End If
        End If

        ' Item-name column: F3 or Alt+C adds an item, Alt+M or Ctrl+M modifies the named item, and
        ' Enter on a blank cell opens the item list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName Then

            ' F3 and Alt+C only act when CompInfo.EnterKey_GridList is False. Keys.C And e.Alt
            ' group together before the Or, so a plain C does not qualify.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And CompInfo.EnterKey_GridList = False Then

                ' Without item-add permission the key is ignored and no navigation happens.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

                ''Add Master
                frmItem.Master_F3New = True
                ' Master_F3 is cleared before the dialog, so an empty value afterwards is read as
                ' nothing added.
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                frmItem.ShowDialog(Me)
                frmItem.Dispose()

                If Master_F3 = "" Then Exit Sub
                ' Fills the row for the new item: the due date comes from the voucher Dated via
                ' SetDate_2_RomanNepali, the process name from the form's ProcessCode, and the
                ' reference code is set to 0.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = Master_F3
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(ProcessCode)

                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refcode).Value = 0
                ' Unit names come from the item record looked up by the new name, with MCCode
                ' passed through. The main, alternate and sub unit names go to their own columns.
                ItemInfo = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0), "", False, 0, 9, Dated, 0, False, 0, 0, True, MCCode, "", "", "", 1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = ItemInfo.MainUnitName
                ItemInfo = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0), "", False, 0, 9, Dated, 0, False, 0, 0, True, MCCode, "", "", "", 1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = ItemInfo.MainUnitName
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = ItemInfo.MainUnitName
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = ItemInfo.AltUnitName
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = ItemInfo.SubUnitName

                ' Reset so that a later F3 does not pick up this item name.
                GlobalConstant.Master_F3 = ""


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then

                ' Without item-modify permission the key is ignored.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

                'Modify Master

                frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                ' The dialog receives the code of the item currently named in the cell. A
                ' non-empty Master_AltM afterwards is written back as the item name and then
                ' reset.
                frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0)
                frmItem.ShowDialog(Me)
                frmItem.Dispose()

                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = Master_AltM
                GlobalConstant.Master_AltM = ""


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value)) = 0 Then

                '''Load List Master
                ListMasters.TextBox1.Text = ""
                ' Enter on a blank item cell places ListMasters over the cell using the same
                ' rectangle-plus-grid-offset arithmetic. For rows after the first, it receives the
                ' previous row's item name via TextGridListName.
                ListMasters.TextBox1.SelectionStart = 1
                ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                If KpGridW1.Grid.CurrentCell.RowIndex > 0 Then ListMasters.TextGridListName = CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ItemName).Value)
                ListMasters.Visible = True
                ListMasters.Focus()

                ListMasters.TextBox1.Text = ""
                ListMasters.TextBox1.SelectionStart = 1
                ' In the first row with a populated list, a space and a backspace are queued, so
                ' the list's text ends empty while still receiving key input. Later rows set
                ' TextGridListName instead. SendKeys goes to the focused control, so this has to
                ' follow Focus().
                If ListMasters.LBI.ListBox1.Items.Count > 0 And KpGridW1.Grid.CurrentCell.RowIndex = 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                ElseIf KpGridW1.Grid.CurrentCell.RowIndex > 0 Then
                    ListMasters.TextGridListName = CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ItemName).Value)
                End If

                ' Pending messages, including the queued keystrokes, are processed before
                ' returning. The exit skips navigation, so the cell stays put while the list is
                ' open.
                Application.DoEvents()
                Exit Sub

            End If
        End If

        ' The process column mirrors the item column with add, modify and list actions, gated by
        ' the ProcessMaster permissions. Unlike the item add, the process add fills no other
        ' cells.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And CompInfo.EnterKey_GridList = False Then

                If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub

                ''Add Master
                FrmProcessMaster.Master_F3New = True
                Master_F3 = ""
                FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
                FrmProcessMaster.ShowDialog(Me)
                FrmProcessMaster.Dispose()

                ' An empty Master_F3 after the dialog means no process was added. Otherwise the
                ' name goes into the cell and the field is cleared.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_F3
                Master_F3 = ""


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then

                If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

                'Modify Master

                FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
                ' The process code is looked up from the cell's name using a different master-type
                ' argument than the item lookups use.
                FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206, 0)
                FrmProcessMaster.ShowDialog(Me)
                FrmProcessMaster.Dispose()

                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_AltM
                GlobalConstant.Master_AltM = ""


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value)) = 0 Then

                '''Load List Master
                ListProcess.TextBox1.Text = ""
                ' Enter on a blank process cell opens ListProcess over the cell. Unlike the item
                ' list, the keystroke pair is queued on any row, as long as the list has items.
                ListProcess.TextBox1.SelectionStart = 1
                ListProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListProcess.Visible = True
                ListProcess.Focus()

                ListProcess.TextBox1.Text = ""
                ListProcess.TextBox1.SelectionStart = 1
                If ListProcess.ListBox1.Items.Count > 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If

                Application.DoEvents()
                Exit Sub

            End If
        End If

        ' Every key that reaches this point triggers an item lookup for the current row, which
        ' decides which parameter-detail form applies. The name text is read before the call and
        ' written back after it, so any change the call makes to AdjustItemNameText reaches the
        ' cell.
        Dim ItemID As DataGridViewCell
        ItemID = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName)
        Dim AdjustItemNameText As String = ItemID.Value
        Dim ItemInfo1 As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0), AdjustItemNameText, True, 0, 9, Dated, 0, False, 0, 0, False, 201, "", "", "", 1)
        ItemID.Value = AdjustItemNameText

        ' On the main-unit column, a parameter window setting of "Normal" selects
        ' frmFGParameterDetails, and any other value selects FrmFGParameterDetails2 in the ElseIf
        ' below. Neither path tests for Enter, so the dialog opens for any key that gets this far.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And GetParameterConfigWindow(ItemInfo1.MasterCode) = "Normal" Then

            Dim ItemID2 As DataGridViewCell
            ItemID2 = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName)
            Dim AdjustItemNameText2 As String = ItemID2.Value

            Dim ItemInfo0 As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0), AdjustItemNameText2, True, 0, 9, Dated, 0, False, 0, 0, False, 201, "", "", "", 1)
            ItemID2.Value = AdjustItemNameText2

            ' The dialog opens only when both the global ParameterDetails setting and the item's
            ' own ParameterDet flag are True.
            If GlobalConstant.ConfInventoryVij.ParameterDetails And ItemInfo0.ParameterDet Then

                ' The opening-stock label is set only when the main, alternate and sub unit names
                ' are all identical, for example all three "Kg".
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmFGParameterDetails.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value & " " & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                End If
                frmFGParameterDetails.lblItem.Text = "Item Name : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value


                ' ItemGridSrno is 1-based, so grid row 0 is serial 1. The tracking query below
                ' uses the same serial to find this row's saved parameter rows.
                frmFGParameterDetails.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                frmFGParameterDetails.ItemCode = ItemInfo0.MasterCode
                frmFGParameterDetails.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmFGParameterDetails.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmFGParameterDetails.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmFGParameterDetails.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmFGParameterDetails.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmFGParameterDetails.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmFGParameterDetails.ItemGrpCode = ItemInfo0.UnderGrp
                frmFGParameterDetails.Dated = Dated
                frmFGParameterDetails.ManufDated = Dated
                ' Expiry handling: ExpiryDays 30 gives ManufacDays 29 and ExpDated =
                ' DateValidation_Date + 29 days. A value of 0 gives ManufacDays 0 and ExpDated =
                ' DateValidation_Date. A negative value assigns neither, leaving whatever the form
                ' already held.
                If ItemInfo0.ExpiryDays > 0 Then
                    frmFGParameterDetails.ManufacDays = ItemInfo0.ExpiryDays - 1
                End If
                If Val(ItemInfo0.ExpiryDays) > 0 Then
                    frmFGParameterDetails.ManufacDays = Val(ItemInfo0.ExpiryDays) - 1
                    frmFGParameterDetails.ExpDated = DateAdd("d", Val(ItemInfo0.ExpiryDays) - 1, DateValidation_Date)
                ElseIf Val(ItemInfo0.ExpiryDays) = 0 Then
                    frmFGParameterDetails.ManufacDays = Val(ItemInfo0.ExpiryDays)
                    frmFGParameterDetails.ExpDated = DateAdd("d", Val(ItemInfo0.ExpiryDays), DateValidation_Date)
                End If
                frmFGParameterDetails.AltConfactorValue = ItemInfo0.AltConFact
                frmFGParameterDetails.SubConFactorValue = ItemInfo0.SubConFact
                frmFGParameterDetails.MCCode = MCCode
                frmFGParameterDetails.tmpAltContype = CStr(ItemInfo0.AltConType)
                frmFGParameterDetails.tmpSubContype = CStr(ItemInfo0.subConType)
                frmFGParameterDetails.tmpConFAU = ItemInfo0.AltConFact
                frmFGParameterDetails.tmpConFSU = ItemInfo0.SubConFact

                ' Voucher context is passed in: Vchtype, PartyCode as both SupplierCode and
                ' PartyCode, FormID and TrackID, with a list price of 0.
                frmFGParameterDetails.VchMasterType = True
                ''Passing Arguments
                frmFGParameterDetails.Vchtype = Vchtype
                frmFGParameterDetails.SupplierCode = PartyCode
                frmFGParameterDetails.PartyCode = PartyCode
                frmFGParameterDetails.tmpItemListPrice = 0
                frmFGParameterDetails.ListPriceAppliedOn = ItemInfo0.SalePriceAppON
                frmFGParameterDetails.FormID = FormID
                frmFGParameterDetails.TrackID = TrackID

                Call frmFGParameterDetails.ShowDialog(Me)
                ' A CompInfo.YesNoClick of 0 after the dialog is treated as cancel. The form is
                ' disposed, WaitAsyncEnterResponse is reset and the row's quantities are left
                ' unchanged.
                If CompInfo.YesNoClick = 0 Then
                    Call frmFGParameterDetails.Dispose()
                    WaitAsyncEnterResponse = False
                    Exit Sub
                End If
                ' The main quantity is taken from the dialog only when the grid's value is zero or
                ' blank (Val of blank text is 0). The alternate and sub quantities are always
                ' replaced, each passed through KPCurrencyFormat with 2.
                If Val(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(frmFGParameterDetails.lblMainQty.Text, 2)
                End If
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(frmFGParameterDetails.lblAltQty.Text, 2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(frmFGParameterDetails.lblSubQty.Text, 2)
                Call frmFGParameterDetails.Dispose()

                ' Reads back the saved parameter rows for this FormID and row serial, with any
                ' single quotes in FormID doubled for the SQL literal. When several rows match,
                ' the loop leaves the TrackingID of the last one returned in the TrackID cell.
                rsTrack = New ADODB.Recordset
                rsTrack = C_EQ.RunTmpSqlQueryReturn("Select TrackingID,ItemSrno From  FGParameterDetails where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & (KpGridW1.Grid.CurrentRow.Index + 1) & " ", 1)
                If rsTrack.RecordCount > 0 Then
                    Do While Not rsTrack.EOF
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = rsTrack.Fields("TrackingID").Value
                        rsTrack.MoveNext()
                    Loop
                End If

            End If

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And GetParameterConfigWindow(ItemInfo1.MasterCode) <> "Normal" Then

            Dim ItemID1 As DataGridViewCell
            ItemID1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName)
            Dim AdjustItemNameText1 As String = ItemID1.Value

            ItemInfo = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0), AdjustItemNameText1, True, 0, 9, Dated, 0, False, 0, 0, False, 201, "", "", "", 1)
            ItemID1.Value = AdjustItemNameText1


            If GlobalConstant.ConfInventoryVij.ParameterDetails And ItemInfo.ParameterDet Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    FrmFGParameterDetails2.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value & " " & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                End If
                FrmFGParameterDetails2.lblItem.Text = "Item Name : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value

                FrmFGParameterDetails2.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                FrmFGParameterDetails2.ItemCode = ItemInfo.MasterCode
                FrmFGParameterDetails2.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmFGParameterDetails2.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmFGParameterDetails2.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                FrmFGParameterDetails2.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmFGParameterDetails2.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmFGParameterDetails2.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmFGParameterDetails2.ItemGrpCode = ItemInfo.UnderGrp
                FrmFGParameterDetails2.Dated = Dated
                FrmFGParameterDetails2.ManufDated = Dated
                If ItemInfo.ExpiryDays > 0 Then
                    FrmFGParameterDetails2.ManufacDays = ItemInfo.ExpiryDays - 1
                End If
                If Val(ItemInfo.ExpiryDays) > 0 Then
                    FrmFGParameterDetails2.ManufacDays = Val(ItemInfo.ExpiryDays) - 1
                    FrmFGParameterDetails2.ExpDated = DateAdd("d", Val(ItemInfo.ExpiryDays) - 1, DateValidation_Date)
                ElseIf Val(ItemInfo.ExpiryDays) = 0 Then
                    FrmFGParameterDetails2.ManufacDays = Val(ItemInfo.ExpiryDays)
                    FrmFGParameterDetails2.ExpDated = DateAdd("d", Val(ItemInfo.ExpiryDays), DateValidation_Date)
                End If
                FrmFGParameterDetails2.AltConfactorValue = ItemInfo.AltConFact
                FrmFGParameterDetails2.SubConFactorValue = ItemInfo.SubConFact
                FrmFGParameterDetails2.MCCode = MCCode
                FrmFGParameterDetails2.tmpAltContype = CStr(ItemInfo.AltConType)
                FrmFGParameterDetails2.tmpSubContype = CStr(ItemInfo.subConType)

                FrmFGParameterDetails2.tmpConFAU = ItemInfo.AltConFact
                FrmFGParameterDetails2.tmpConFSU = ItemInfo.SubConFact

                FrmFGParameterDetails2.VchMasterType = True
                ''Passing Arguments
                FrmFGParameterDetails2.Vchtype = Vchtype
                FrmFGParameterDetails2.SupplierCode = PartyCode
                FrmFGParameterDetails2.PartyCode = PartyCode
                FrmFGParameterDetails2.tmpItemListPrice = 0
                FrmFGParameterDetails2.ListPriceAppliedOn = ItemInfo.SalePriceAppON
                FrmFGParameterDetails2.FormID = FormID

                Call FrmFGParameterDetails2.ShowDialog(Me)
                ' Cancel handling and the quantity rules follow the Normal branch.
                ' FrmFGParameterDetails2 is disposed on both paths.
                If CompInfo.YesNoClick = 0 Then
                    Call FrmFGParameterDetails2.Dispose()
                    WaitAsyncEnterResponse = False
                    Exit Sub
                End If
                If Val(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(FrmFGParameterDetails2.lblMainQty.Text, 2)
                End If
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(FrmFGParameterDetails2.lblAltQty.Text, 2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(FrmFGParameterDetails2.lblSubQty.Text, 2)
                Call FrmFGParameterDetails2.Dispose()

            End If
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) And e.KeyCode = Keys.Enter Then

            ' Enter on any of the five parameter columns reloads ConfigParam for the item's
            ' parameter group. The F3 blocks below do not reload it, so they rely on the
            ' configuration already held.
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value), 6, 0))
            ItemInfoGrp = LoadItemGrpMaster(ItemGrpCode)

            ' A group whose ParameterConfigType is 0 falls back to group code -1, both for the
            ' configuration and for the predefined list control.
            If ItemInfoGrp.ParameterConfigType = 0 Then
                ItemGrpCode = -1
            Else
            End If
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        End If

        ' Enter on a blank parameter cell opens the predefined-value list when ConfigParam.SrNo is
        ' at least that parameter's position and its Predefine flag is 1. The blocks for
        ' parameters 2 to 5 repeat this with their own list type.
        If ConfigParam.SrNo >= 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value)) = 0 Then

            If ConfigParam.Predefine1 = 1 Then
                '''Load List Master
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The list is cleared and its ListLoadType set before it is shown. The short sleep
                ' and DoEvents let pending messages run between setting the type and making the
                ' list visible.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                Call System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Only the first parameter checks for list items before queuing the
                ' space/backspace pair. Parameters 2 to 5 queue it unconditionally.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                Exit Sub
            End If
        End If
        ' The second parameter column needs ConfigParam.SrNo of at least 2; each later block
        ' raises the threshold to its own position.
        If ConfigParam.SrNo >= 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value)) = 0 Then

            If ConfigParam.Predefine2 = 1 Then
                '''Load List Master
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Call System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If ConfigParam.SrNo >= 3 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value)) = 0 Then

            If ConfigParam.Predefine3 = 1 Then
                '''Load List Master
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Call System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If ConfigParam.SrNo >= 4 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value)) = 0 Then

            If ConfigParam.Predefine4 = 1 Then
                '''Load List Master
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Call System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If ConfigParam.SrNo >= 5 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(Trim(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value)) = 0 Then

            If ConfigParam.Predefine5 = 1 Then
                '''Load List Master
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Call System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' F3 or Alt+C in a parameter column with a predefined list opens frmParameterPreDefine to
        ' add a value for that parameter position. It passes group code -1 and the configured
        ' maximum character width. The five blocks differ only in position and width field.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfigParam.Predefine1 = 1 Then

                ''Add Master
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = -1
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                ' A non-empty Master_F3 is written into the current cell and cleared. Unlike the
                ' list branches this does not exit, but the navigation below only runs for Enter.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Application.DoEvents()
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfigParam.Predefine2 = 1 Then

                ''Add Master
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = -1
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Application.DoEvents()
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfigParam.Predefine3 = 1 Then

                ''Add Master
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = -1
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Application.DoEvents()
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfigParam.Predefine4 = 1 Then

                ''Add Master
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = -1
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Application.DoEvents()
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfigParam.Predefine5 = 1 Then

                ''Add Master
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = -1
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Application.DoEvents()
            End If
        End If

        ' Finds the next visible column to the right in the current row. If none exists,
        ' tmpColumnIndex stays equal to the current column.
        tmpColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For tmpCount0 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCount0).Visible = True Then
                tmpColumnIndex = tmpCount0
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty first parameter cell is rejected with a message, and focus returns
            ' to the grid without moving. A cell holding Nothing also compares equal to "" here.
            ' When Predefine1 is 1 and SrNo is at least 1, the list branch above has already
            ' exited, so the message appears only otherwise.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then

                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            ' And binds tighter than Or. Examples for columns up to 75: current column 4 with next
            ' visible column 6 moves to cell 6, since tmpCount0 equals 6 after Exit For. Current
            ' column 10 with no visible column to its right moves to the next row's item name, or
            ' focuses cmdSave on the last row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumnIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpColumnIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCount0)
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    Call cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ItemName)
                End If
            End If
        End If

        ' Sets Handled on the KeyEventArgs for every path that reaches the end, including keys
        ' that caused no action.
        e.Handled = True

    End Sub

End Class
