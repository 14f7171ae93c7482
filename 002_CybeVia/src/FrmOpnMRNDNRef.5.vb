' Handles key presses in the two grid-cell lookup controls on the opening reference form, one for
' items and one for processes. In each handler, F3 or Alt+C opens the master form to add a record,
' and Alt+M or Ctrl+M opens it to modify the current one. The chosen name is read back through the
' shared Master_F3 or Master_AltM values, and the key is then treated like Enter. On Enter the
' name is committed to the current grid row, blank columns get defaults, and the cursor moves to
' the next visible column, the next row or the Save button. The item handler also copies unit and
' conversion data from the loaded item master and may open the parameter form, exchanging values
' with it through the OpnJobCardRef_ globals.
Imports GALRAZO

Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits an item choice to the current grid row. The add and modify paths fall through to the
    ''' Enter logic once a name comes back, so a newly added or edited item is committed in the same
    ''' key press.
    ''' </summary>
    Private Sub txtItem_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without add rights the key is ignored and nothing in the row changes.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True
            ' Cleared before the dialog so that only a value set while it was open can pass the
            ' check below; if it is still empty the handler ends.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The returned name becomes the only list entry and is selected, because the commit
            ' step below reads ListBox1.Text, not the typed text.
            txtItem.ListBox1.Items.Clear()
            txtItem.ListBox1.Items.Add(Master_F3)
            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The edit form gets the code resolved from the typed name under master type 6, the
            ' same type used later to load the item.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtItem.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Master_AltM is read as the name to commit; when it is empty the handler stops before
            ' touching the row.
            If Master_AltM = "" Then Exit Sub

            txtItem.ListBox1.Items.Clear()
            txtItem.ListBox1.Items.Add(Master_AltM)
            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

        Else
            ' Any key other than F3, Alt+C, Alt/Ctrl+M or Enter leaves the row untouched.
            Exit Sub
        End If
        Dim KeyCount As Integer
        Dim currCol As Integer
        Dim nextCol As Integer

        ' Scans the current row, starting at the column after the current one, for the first
        ' visible cell. When one is found, currCol and KeyCount both hold its index. When none is
        ' visible, currCol keeps the current column and KeyCount ends at ColumnCount. Example: at
        ' column 4 with column 5 hidden and column 6 visible, both become 6.
        currCol = KpGridW1.Grid.CurrentCell.ColumnIndex

        nextCol = currCol
        KeyCount = 0
        For KeyCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KeyCount).Visible = True Then
                currCol = KeyCount
                Exit For
            End If
        Next

        ' The selected list entry, not the typed text, is what gets committed. With no selection
        ' it is empty, and the row is left alone after a warning.
        txtItem.TextBox1.Text = txtItem.ListBox1.Text

        If txtItem.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtItem.Visible = False
            Exit Sub
        End If

        Dim ItemMaster As NewMasterService.udtMasterItem
        ' Loads the full item record by the code resolved from its name under master type 6; its
        ' group, units and conversion data fill the row below.
        ItemMaster = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItem.TextBox1.Text, 6, 0), "", False, 0, 9, Date.MinValue, 0)

        ' Parameter, barcode, lot and tracking values belong to the previous item's group. They
        ' are blanked when the group changes and kept when a same-group item replaces another.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value <> ItemMaster.UnderGrp Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = ""
        End If

        ' Each column below is filled from the header controls only when it is Nothing, so values
        ' already entered in the row survive a change of item.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = KpListBox1.TextBox1.Text
        End If

        ' When the bin list is hidden, the default bin is derived from the selected MC. Its name
        ' is turned into a code under master type 11, mapped to that MC's default bin code, and
        ' turned back into a name.
        If KpListBox2.Visible = False Then
            KpListBox2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterMC2BinDefCode(GlobalConstant.C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 11, 0)))
        End If


        ' The bin cell is overwritten on each commit, unlike the guarded columns around it.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = KpListBox2.TextBox1.Text


        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = txtDate1.TextBox1.Text
        End If
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobCardNo).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobCardNo).Value = ""
        End If
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefCode).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefCode).Value = 0
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Party).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Party).Value = txtParty.TextBox1.Text
        End If

        ' A new row gets the header voucher number plus a running counter, and the counter is then
        ' advanced. With voucher 15 and refnoUpdate 3, the row gets 15/3 and the next new row gets
        ' 15/4. Rows that already have a reference keep it and do not advance the counter.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = txtHeadVchno.TextBox1.Text & "/" & refnoUpdate
            refnoUpdate = refnoUpdate + 1
        End If

        ' A blank main quantity marks a fresh row. All three quantities are zeroed with their
        ' configured decimal places, and price and amount are zeroed with two.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = ItemMaster.Name
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value = ItemMaster.UnderGrp

        ' The unit-pair label follows the conversion type. With main unit KG and alt unit BAG,
        ' type 0 writes BAG/KG and type 1 writes KG/BAG; other type values leave the cell as it
        ' was.
        If ItemMaster.AltConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value = ItemMaster.AltUnitName & "/" & ItemMaster.MainUnitName
        End If
        If ItemMaster.AltConType = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value = ItemMaster.MainUnitName & "/" & ItemMaster.AltUnitName
        End If
        ' The sub-unit label pairs the sub unit with the alt unit for types 0 and 1 and with the
        ' main unit for types 2 and 3, with the order flipping within each pair.
        If ItemMaster.subConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = ItemMaster.SubUnitName & "/" & ItemMaster.AltUnitName
        End If
        If ItemMaster.subConType = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = ItemMaster.AltUnitName & "/" & ItemMaster.SubUnitName
        End If
        If ItemMaster.subConType = 2 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = ItemMaster.SubUnitName & "/" & ItemMaster.MainUnitName
        End If
        If ItemMaster.subConType = 3 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = ItemMaster.MainUnitName & "/" & ItemMaster.SubUnitName
        End If

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFAU).Value = ItemMaster.AltConFact
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFSU).Value = ItemMaster.SubConFact
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MU).Value = ItemMaster.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AU).Value = ItemMaster.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SU).Value = ItemMaster.SubUnitName

        ' Parameters are enabled only when both the inventory setting and the item itself allow
        ' them; the Y/N flag decides below whether the parameter form opens.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And ItemMaster.ParameterDet = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y"
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "N"
        End If
        txtItem.Visible = False

        '--- Param Details
        If txtItem.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' The globals are the channel to the parameter form. They are cleared, loaded from the row
        ' before ShowDialog, and read back into the row after the form closes, so this order must
        ' hold.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y" Then
            GlobalConstant.OpnJobCardRef_Param1 = ""
            GlobalConstant.OpnJobCardRef_Param2 = ""
            GlobalConstant.OpnJobCardRef_Param3 = ""
            GlobalConstant.OpnJobCardRef_Param4 = ""
            GlobalConstant.OpnJobCardRef_Param5 = ""
            GlobalConstant.OpnJobCardRef_UBC = ""
            GlobalConstant.OpnJobCardRef_LotNo = ""
            GlobalConstant.OpnJobCardRef_TrackID = ""

            GlobalConstant.OpnJobCardRef_Param1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            GlobalConstant.OpnJobCardRef_Param2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
            GlobalConstant.OpnJobCardRef_Param3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
            GlobalConstant.OpnJobCardRef_Param4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
            GlobalConstant.OpnJobCardRef_Param5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
            GlobalConstant.OpnJobCardRef_UBC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value
            GlobalConstant.OpnJobCardRef_LotNo = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value
            GlobalConstant.OpnJobCardRef_TrackID = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value

            FrmOpnJobCardOpenRefParm.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
            FrmOpnJobCardOpenRefParm.ItemGrpCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value
            FrmOpnJobCardOpenRefParm.ShowDialog()
            FrmOpnJobCardOpenRefParm.Dispose()

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = GlobalConstant.OpnJobCardRef_Param1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = GlobalConstant.OpnJobCardRef_Param2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = GlobalConstant.OpnJobCardRef_Param3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = GlobalConstant.OpnJobCardRef_Param4
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = GlobalConstant.OpnJobCardRef_Param5
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = GlobalConstant.OpnJobCardRef_UBC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = GlobalConstant.OpnJobCardRef_LotNo
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = GlobalConstant.OpnJobCardRef_TrackID
        End If


        ' Repeats the fresh-row default after the parameter form, using the same formats as above.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If

        ' When a later visible column was found, currCol differs from the current column and the
        ' cursor moves to KeyCount. When none was found and the current column is at most 85, the
        ' cursor goes to the first column of the next row, or to Save on the last row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> currCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or currCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KeyCount)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' Lets pending UI messages run before the lookup is hidden a second time, after the focus
        ' change.
        Application.DoEvents()
        txtItem.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Commits a process choice to the current row's process column. Add, modify and navigation
    ''' work as in the item handler, but there are no item data or parameter steps.
    ''' </summary>
    Private Sub txtProcess_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProcess.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub

            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_F3)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' The modify form gets the code resolved from the typed name under master type 206.
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_AltM)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

        Else
            Exit Sub
        End If
        Dim KeyCount As Integer
        Dim currCol As Integer
        Dim nextCol As Integer

        currCol = KpGridW1.Grid.CurrentCell.ColumnIndex

        nextCol = currCol
        KeyCount = 0
        For KeyCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KeyCount).Visible = True Then
                currCol = KeyCount
                Exit For
            End If
        Next

        txtProcess.TextBox1.Text = txtProcess.ListBox1.Text
        ' The cell is written before the empty check, so with no selection the process column is
        ' cleared as well as the warning being shown.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = txtProcess.TextBox1.Text

        If txtProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        ' Unlike the item handler, the lookup is hidden whether or not a process was chosen; for
        ' an empty choice the handler stops just after.
        txtProcess.Visible = False


        If txtProcess.TextBox1.Text = "" Then Exit Sub

        ' Zeroes quantities, price and amount for a fresh row, with the same formats as the item
        ' handler.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If

        ' Moves to the next visible column, the next row's first column or Save, by the same rule
        ' as the item handler.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> currCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or currCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KeyCount)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        txtProcess.Visible = False
        Application.DoEvents()
    End Sub
End Class
