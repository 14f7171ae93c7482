' Handles keys pressed in the work-order line grid, turning each key and column pair into one
' action. F9 deletes a row, F3 or Alt+C adds a master record, and Alt+M or Ctrl+M modifies the
' master named in the cell; each opens a modal master form and copies the name it hands back into
' the cell. Enter on an empty editable cell opens a lookup overlay over that cell. Enter on a
' filled item opens the item details dialog, whose edits come back through shared ProcessBom_ and
' Process_ fields and are then written to the temporary voucher tables. The ElseIf order sets
' priority: F9 is checked first, then master add and modify keys, then the Enter cases, and the
' last branch only moves to the next visible column.
Imports System.Data.SqlClient
Imports GALRAZO
Imports System.Drawing.Drawing2D
Imports System.Convert
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first matching ElseIf wins, so the F9 test runs before any column test and applies in
    ''' every column. Each other branch tests the current column, the key and, for the Enter cases,
    ''' whether the cell is empty and whether the row is marked as used by a reference. A key that
    ''' matches no branch reaches the final navigation branch.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' These are Object because the same variable holds either a number or the text of a column
        ' name. That text is placed straight into the SQL, so a value without a match ends up as
        ' "V5=V5" or "V6=V6".
        Dim mWorkArea, k, m As Object
        Dim i, cc As Integer
        Dim mRefUsed As Boolean = False
        ' Comparing the Object cell value with Nothing uses VB's loose string comparison, so a
        ' cell holding Nothing or an empty string leaves mRefUsed False. When mRefUsed is True,
        ' every Enter branch that opens an overlay on an empty cell is skipped.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefUsed).Value <> Nothing Then
            mRefUsed = True
        End If
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
            ' Once the row is deleted, the item name in the row now current is turned back into a
            ' code and stored in the GridInfoWorkOrder entry at that same index, so the array
            ' stays in line with the grid rows. The second argument 6 is the one used for item
            ' names throughout this handler.
            vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0)
            LoadDataFromInsertGrid(1000)
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            ' Without the add permission the key does nothing. The handler exits before the dialog
            ' opens, so the grid is left as it was.
            If Not ConfUserControl.MasterDetails.ProcessMaster_Add Then Exit Sub
            ' FrmProcessMaster is used through its default instance, and the Dispose below drops
            ' that instance. This flag and the title therefore have to be set again before every
            ' ShowDialog, because each use gets a new form.
            FrmProcessMaster.Master_F3New = True
            ' Master_F3 is cleared first so that the check after the dialog can tell a newly
            ' returned name from an old one. An empty value after the dialog is taken to mean
            ' nothing was added.
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            ' A form shown with ShowDialog is only hidden when it closes, not disposed. Disposing
            ' it here frees it and makes the next access create a new default instance.
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtGridProcess.ListBox1.Items.Clear()
            ' The overlay's list is cut down to the single new name and that name is selected, so
            ' the overlay and the cell hold the same value.
            txtGridProcess.ListBox1.Items.Add(Master_F3)
            txtGridProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_F3
            ' A newly added process gives the row a main quantity of 1, formatted with the
            ' configured number of quantity decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            Master_F3 = ""
            Master_AltM = ""
            ' EnterKey_GridList is set only by the add branches, never by the modify branches.
            ' Code outside this handler reads it.
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.ProcessMaster_Modify Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' The dialog is given the code of the process name currently in the cell. Process
            ' names are always looked up with the second argument 206 in this handler, MC names
            ' with 11, bin names with 130 and item names with 6.
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' Unlike Master_F3 in the add branches, Master_AltM is not cleared before the dialog.
            ' This depends on every branch that reads it clearing it afterwards, which all of them
            ' here do.
            If Master_AltM = "" Then Exit Sub
            txtGridProcess.ListBox1.Items.Clear()
            txtGridProcess.ListBox1.Items.Add(Master_AltM)
            txtGridProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Master_AltM
            ' A modified process also sets the main quantity back to 1, in the same way as the add
            ' branch.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.MaterialCenter_Add Then Exit Sub
            ' frmMC follows the same default-instance pattern as the process form: set the flag
            ' and title, show the form modally, dispose it, then read the shared name.
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(Master_F3)
            txtGridMC.ListBox1.SelectedIndex = 0
            ' Only the MC cell is filled here. The quantity is not set, unlike in the process add
            ' branch.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.MaterialCenter_Modify Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            ' The code of the current MC name is looked up with 11, the same argument used for MC
            ' names in the SQL updates further down.
            frmMC.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_AltM = "" Then Exit Sub
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(Master_AltM)
            txtGridMC.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_AltM
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.Bin_Add Then Exit Sub
            ' The bin add flow matches the MC flow. The bin code is later looked up with the
            ' second argument 130.
            FrmBin.Master_F3New = True
            Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "Bin  Master - Add"
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtGridBin.ListBox1.Items.Clear()
            txtGridBin.ListBox1.Items.Add(Master_F3)
            txtGridBin.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Bin_Modify Then Exit Sub
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            ' The code of the bin name already in the cell is passed to the bin form so it opens
            ' on that record.
            FrmBin.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, 0)
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()

            If Master_AltM = "" Then Exit Sub
            txtGridBin.ListBox1.Items.Clear()
            txtGridBin.ListBox1.Items.Add(Master_AltM)
            txtGridBin.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = Master_AltM
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.Item_Add Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' For items the name goes into ListMaster, the overlay used for the item column, not
            ' into a list named after items.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            Dim MasterInfo As NewMasterService.udtMasterItem
            ' The item is loaded again through its code so the row can show its canonical name and
            ' all three unit names. The remaining arguments are fixed values and are passed the
            ' same way in the modify branch.
            MasterInfo = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_F3, 6, 0), "", 0, 0, 9, DateTime.MinValue, 0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = MasterInfo.Name
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = MasterInfo.MainUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = MasterInfo.AltUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = MasterInfo.SubUnitName
            ' The unit overlay is rebuilt from this item's units. For example, with MainUnit 5,
            ' AltUnit 5 and SubUnit 7, it lists the name for 5 and then the name for 7. SubUnit is
            ' compared only with AltUnit, so when MainUnit and SubUnit are the same but AltUnit
            ' differs, that name appears twice.
            txtGridUnit.ListBox1.Items.Clear()
            txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.MainUnit))
            If MasterInfo.MainUnit <> MasterInfo.AltUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.AltUnit))
            If MasterInfo.AltUnit <> MasterInfo.SubUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.SubUnit))

            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Item_Modify Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The code of the item name currently in the row is passed to the item form.
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            Dim MasterInfo As NewMasterService.udtMasterItem
            ' The reload and unit-list rebuild repeat the add branch, using the name returned by
            ' the modify dialog. Any change to one of the two branches should be made in the other
            ' as well.
            MasterInfo = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_AltM, 6, 0), "", 0, 0, 9, DateTime.MinValue, 0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = MasterInfo.Name
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = MasterInfo.MainUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = MasterInfo.AltUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = MasterInfo.SubUnitName
            txtGridUnit.ListBox1.Items.Clear()
            txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.MainUnit))
            If MasterInfo.MainUnit <> MasterInfo.AltUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.AltUnit))
            If MasterInfo.AltUnit <> MasterInfo.SubUnit Then txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MasterInfo.SubUnit))
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = "" Then
            txtGridProcess.TextBox1.Text = "" : txtGridProcess.TextBox1.SelectionStart = 1
            ' The cell's display rectangle is measured relative to the grid, so the grid's Left
            ' and Top are added to place the overlay over the cell in the grid's container. The
            ' overlay's width is set to the column's width.
            txtGridProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridProcess.Visible = True : txtGridProcess.Focus() : txtGridProcess.TextBox1.Text = "" : txtGridProcess.TextBox1.SelectionStart = 1
            ' Typing a space and then a backspace into the focused text box leaves it empty, but
            ' the box still receives two keystrokes as if the user had typed. SendKeys goes to
            ' whichever control has focus, so Focus must be called first.
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            ' Every branch that opens an overlay sets EnterKey_NotValid. Code outside this handler
            ' reads it.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WorkArea And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "" Then

            Dim ProcessInfo As MasterStuctures.udtMasterProcess
            ProcessInfo = MasterStuctures.LoadProcessMaster(C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 206, 0))
            txtGridArea.ListBox1.Items.Clear()
            ' These three entries are the only texts that the item-details branch turns into a
            ' work-area number. Renaming an entry means changing the matching If test as well.
            txtGridArea.ListBox1.Items.Add("In-house")
            txtGridArea.ListBox1.Items.Add("OS.Job Work")
            txtGridArea.ListBox1.Items.Add("Open Area")
            txtGridArea.TextBox1.Text = "" : txtGridArea.TextBox1.SelectionStart = 1
            txtGridArea.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridArea.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridArea.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridArea.Visible = True : txtGridArea.Focus() : txtGridArea.TextBox1.Text = "" : txtGridArea.TextBox1.SelectionStart = 1
            ' Unlike the process, MC, item and quantity overlays, this one does not send the
            ' space-and-backspace keystrokes.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ModeType And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "" Then
            ' The mode overlay is positioned and shown here, but its list is not filled in this
            ' handler.
            txtGridMode.TextBox1.Text = "" : txtGridMode.TextBox1.SelectionStart = 1
            txtGridMode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridMode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridMode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridMode.Visible = True : txtGridMode.Focus() : txtGridMode.TextBox1.Text = "" : txtGridMode.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = "" Then
            ListMaster.TextBox1.Text = "" : ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True : ListMaster.Focus() : ListMaster.TextBox1.Text = "" : ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value) > 0 Then
            ' The row's values are copied into shared fields before the dialog and copied back
            ' afterwards. The dialog works only through these fields, so if a value is not
            ' preloaded, writing it back would blank its cell.
            ProcessBom_DefaultMC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value
            ProcessBom_MC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
            ProcessBom_BIN = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
            ProcessBom_Worker = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value
            ProcessBom_Machine = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value
            Process_Name = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
            Process_WorkArea = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value
            Process_Type = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value
            Process_LabourCharges = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value
            ProcessBom_ItemType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value
            ProcessBom_BaseItem = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value
            ProcessBom_WastageType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageType).Value
            ProcessBom_PrintWO = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PrintWO).Value
            ' A PrintWO cell that is empty or Nothing is passed to the dialog as "Y".
            If ProcessBom_PrintWO = Nothing Then ProcessBom_PrintWO = "Y"
            ProcessBom_Remark = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks1).Value
            ProcessBom_Remark1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks2).Value

            ' This is the same used-by-reference test as mRefUsed and gives the same result for
            ' the same cell.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefUsed).Value = Nothing Then
                frmWorkOrderItemsDetails.CantChange = False
            Else
                frmWorkOrderItemsDetails.CantChange = True
            End If
            ' The item's name is shown on the dialog before it opens modally.
            frmWorkOrderItemsDetails.lblItemName.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
            frmWorkOrderItemsDetails.ShowDialog(Me)

            ' The write-back happens before the SQL below, because the updates read the MC, StkMC,
            ' bin, process, work-area and mode values from the cells, not from the shared fields.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value = ProcessBom_DefaultMC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = ProcessBom_MC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = ProcessBom_BIN
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = ProcessBom_Worker
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = ProcessBom_Machine
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = Process_Name
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = Process_WorkArea
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = Process_Type
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = Process_LabourCharges
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = ProcessBom_ItemType
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = ProcessBom_BaseItem
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageType).Value = ProcessBom_WastageType
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PrintWO).Value = ProcessBom_PrintWO
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks1).Value = ProcessBom_Remark
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_remarks2).Value = ProcessBom_Remark1

            ' m holds the process code and is written into VchItemRef.V4.
            m = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206, 0)
            ' These texts must match the entries put in txtGridArea exactly: "In-house" gives 1,
            ' "OS.Job Work" gives 2 and "Open Area" gives 3. The number is stored in
            ' VchItemRef.V5. Any other text leaves V5 as it is stored.
            mWorkArea = "V5"
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "In-house" Then
                mWorkArea = 1
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "OS.Job Work" Then
                mWorkArea = 2
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Open Area" Then
                mWorkArea = 3
            End If
            ' The mode text maps to V6: "Output Goods" gives 1, "Input Goods" 2, "Issued" 3 and
            ' "Received" 4. Any other text leaves V6 as it is stored.
            k = "V6"
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Output Goods" Then
                k = 1
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Input Goods" Then
                k = 2
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Issued" Then
                k = 3
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Received" Then
                k = 4
            End If

            ' The grid serial number is one-based: the row at index 2 updates rows with GridSrNo
            ' 3. The same bin code is written to both MasterCode2 and TargetBin. Every temporary
            ' row for this FormID with that serial number is updated.
            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set " & _
                                                "MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0) & _
                                                ", MasterCode2 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, 0) & _
                                                ", TargetBin = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, 0) & _
                                                " where    FormID='" & FormID & "' and    GridSrNo = " & (KpGridW1.Grid.CurrentRow.Index + 1), 1)

            ' For parameter details, MasterCode1 gets the row's MC and MasterCode2 gets the StkMC
            ' column, both looked up with 11. The bin goes into BinCode.
            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set " & _
                                                "MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0) & _
                                                ", MasterCode2 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value, 11, 0) & _
                                                ", BinCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, 0) & _
                                                " where   FormID='" & FormID & "' and    ItemSrno = " & (KpGridW1.Grid.CurrentRow.Index + 1), 1)

            ' Only reference rows with RecType 41 are changed. MCCode gets the MC code, PartyCode
            ' gets the StkMC code, and V4 to V6 get the process code, the work-area number and the
            ' mode number.
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set " & _
                                           "MCCode  = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0) & _
                                           ", PartyCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value, 11, 0) & _
                                           ",V4=" & m & _
                                           ",V5=" & mWorkArea & _
                                           ",V6=" & k &
                                           " where  FormID='" & FormID & "' and    RecType=41 and ItemSrno = " & (KpGridW1.Grid.CurrentRow.Index + 1), 1)
            ' The row is refreshed from the MC column after the tables are updated.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_MC, 0)
            ' The details dialog is disposed only after its values have been copied back and
            ' saved.
            frmWorkOrderItemsDetails.Dispose()
            ' Parameter enabling is checked again for the edited row, and then the grid colours
            ' are redrawn.
            CheckParamEnable(KpGridW1.Grid.CurrentRow.Index)
            ChangeGridColor()
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = "" Then
            txtGridMC.TextBox1.Text = "" : txtGridMC.TextBox1.SelectionStart = 1
            txtGridMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridMC.Visible = True : txtGridMC.Focus() : txtGridMC.TextBox1.Text = "" : txtGridMC.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = "" Then
            ' The bin overlay is given the code of the row's MC before it opens. An empty MC cell
            ' passes whatever MasterName2Code returns for an empty name.
            txtGridBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)
            txtGridBin.TextBox1.Text = "" : txtGridBin.TextBox1.SelectionStart = 1
            txtGridBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridBin.Visible = True : txtGridBin.Focus() : txtGridBin.TextBox1.Text = "" : txtGridBin.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = "" Then
            txtGridUnit.TextBox1.Text = "" : txtGridUnit.TextBox1.SelectionStart = 1
            txtGridUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridUnit.Visible = True : txtGridUnit.Focus() : txtGridUnit.TextBox1.Text = "" : txtGridUnit.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And e.KeyCode = Keys.Enter Then
            If Not EnterKeyGrdTag_Unit(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit)
                KpGridW1.Focus()
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And e.KeyCode = Keys.Enter Then
            ' The main unit works the same way as the Unit column when its cell is filled or the
            ' row is used by a reference.
            If Not EnterKeyGrdTag_Unit(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit)
                KpGridW1.Focus()
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "" Then
            ' The main, plain, alternate and sub quantity columns all share the txtGridQty
            ' overlay. Only the cell it is placed over is different.
            txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True : txtGridQty.Focus() : txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = "" Then
            ' This is the same overlay setup as the main quantity branch, placed over the plain
            ' quantity cell.
            txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True : txtGridQty.Focus() : txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "" Then
            ' This is the same overlay setup, placed over the alternate quantity cell.
            txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True : txtGridQty.Focus() : txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty And Not mRefUsed And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "" Then
            ' This is the same overlay setup, placed over the sub quantity cell.
            txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridQty.Visible = True : txtGridQty.Focus() : txtGridQty.TextBox1.Text = "" : txtGridQty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        Else
            ' cc starts at the current column and becomes the first visible column to its right.
            ' If none is visible, cc stays equal to the current column. The search runs for any
            ' key, but it is only used on Enter.
            cc = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                    cc = i : Exit For
                End If
            Next
            If e.KeyCode = Keys.Enter Then
                ' Any Enter that no branch above handled recalculates the whole grid before focus
                ' moves on.
                RecalculateGrid()
                ' "And" binds tighter than "Or", so this reads as (current <> cc And current <>
                ' 75) Or cc > 75. For example, if the current column is 3, column 4 is hidden and
                ' column 5 is visible, then cc = 5 and focus moves to column 5. If the current
                ' column is 75 and cc is 75 or less, focus moves to the first cell of the next
                ' row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> cc And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or cc > 75 Then
                    ' After an Exit For, i equals cc, so focus goes to the visible column that was
                    ' found.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' When no later visible column was found, or the current column is 75, Enter
                    ' moves to column 0 of the following row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub
End Class
