' Handles item entry on the physical stock taking grid and fills a grid row from the item master,
' including its unit conversions. The item column's key handler can first add or modify an item
' through frmItem. It then checks the chosen item against the ListMasters picker and awaits
' LoadNewItemSetting_Task_ixdatixAsync, which writes the row and hands on to
' GridColEnter_Item_Task. After that it moves to the next visible column and calls
' UpdateRowSetting. The shared flags WaitAsyncEnterResponse and EnterkeyForDllProcess are raised
' and lowered around that path. For modification, LoadModifyVch_Async fills vchData first, and
' LoadModifyGridInfo_Async then adds the saved lines to it and copies them into grid rows.
Imports GALRAZO

Partial Public Class frmPhysicalStkTaking
    Inherits Form

    ''' <summary>
    ''' Key handler for the item column. F3 or Alt+C adds an item and Alt+M or Ctrl+M modifies one,
    ''' and both then fall through to the same Enter processing. Enter alone processes the picker's
    ''' current selection, and every other key is ignored.
    ''' </summary>
    Private Async Sub GridColEnter_Item_Task_Async(ByVal e As KeyEventArgs)

        ' Re-entrancy guard: while a previous Enter is still awaiting the item load, this flag is
        ' True and further keys are dropped.
        If NewGlobalConstant.WaitAsyncEnterResponse Then
            Exit Sub
        End If

        Dim tmpstr2 As String = ""

        Dim Confirmation As Boolean = False

        ' The add path. It needs the Item_Add permission, and it does not exit on success, so the
        ' newly created item goes straight through the Enter processing below.
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt) Then
            Confirmation = (NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = True)
            If Confirmation = False Then Exit Sub

            ' Master_F3 is emptied before the dialog, so an empty value afterwards means the
            ' dialog returned no item name and nothing is entered.
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            Confirmation = (GlobalConstant.Master_F3 = "")
            If Confirmation = True Then Exit Sub
            ' The picker is reduced to the single returned name and selected, because the Enter
            ' processing below reads the item from ListBox1.Text.
            Me.ListMasters.LBI.ListBox1.Items.Clear()
            Me.ListMasters.LBI.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.ListMasters.LBI.ListBox1.SelectedIndex = 0
            Me.ListMasters.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

            CompInfo.EnterKey_GridList = True

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            ' The modify path needs the Item_Modify permission and works on the item whose name is
            ' currently typed in the picker.
            Confirmation = (NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = True)
            If Confirmation = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"

            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code((Me.ListMasters.TextBox1.Text), ConstMasters.Item, 0)

            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM after the dialog means no modified name came back, so the row
            ' is left untouched.
            Confirmation = (GlobalConstant.Master_AltM = "")
            If Confirmation = True Then Exit Sub

            Me.ListMasters.LBI.ListBox1.Items.Clear()
            Me.ListMasters.LBI.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.ListMasters.LBI.ListBox1.SelectedIndex = 0
            Me.ListMasters.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Choosing the end-of-list entry ends item entry and moves focus to the save button
        ' instead of filling a row.
        If Me.ListMasters.LBI.ListBox1.Text = "<-- End of List -->" Then
            Me.cmdSave.Focus()
            Exit Sub
        End If


        Dim Tmp_CL As Double
        Dim Tmp_QtyG(4) As String
        Dim Tmp_QtyM(4) As String


        ' Finds the next visible cell to the right in the current row. For example, with the
        ' current column 2, column 3 hidden and column 4 visible, the result is 4. If no visible
        ' column follows, the current column is kept.
        Dim tmpEnterCol As Integer = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        Tmp_CL = tmpEnterCol

        Dim ColNext As Integer = 0

        For ColNext = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                tmpEnterCol = ColNext
                Exit For
            End If
        Next


        ' Both flags are raised before the load. EnterkeyForDllProcess is lowered again inside
        ' LoadNewItemSetting_Task_ixdatixAsync once the row has been written.
        GlobalConstant.EnterkeyForDllProcess = True
        CompInfo.EnterKey_GridList = True

        ' The selected list entry becomes the item name that the blocked check, the empty check
        ' and the load all read.
        Me.ListMasters.TextBox1.Text = Me.ListMasters.LBI.ListBox1.Text


        '******************  STARTS CHECKING IF MASTER IS BLOCKED.            ******************
        If MasterStuctures.BlockMasterYesNo(GlobalConstant.C_MS.MasterName2Code((Me.ListMasters.TextBox1.Text), ConstMasters.Item, 0), Me.InventryVchtype) Then


            ' For a blocked item, the message shows the block remark for this voucher type. The
            ' name is then cleared and focus returns to the picker with StopValidListAfterEnter
            ' set, so nothing is written to the grid.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Block Master"
            frmMsgOk.lblMsg.Text = Me.ListMasters.TextBox1.Text & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(GlobalConstant.C_MS.MasterName2Code((Me.ListMasters.TextBox1.Text), ConstMasters.Item, 0), Me.InventryVchtype) & " )"

            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()

            Me.ListMasters.TextBox1.Text = ""
            Me.ListMasters.StopValidListAfterEnter = True
            Me.ListMasters.Focus()

            Exit Sub

        End If
        '******************  END of CHECKING IF MASTER IS BLOCKED.***************************


        If Me.ListMasters.TextBox1.Text = "" Then

            ' An empty name only shows the message. The block below is skipped for the same empty
            ' text, so the row stays unchanged.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        End If

        '*******   IF INVALID DATA THEN ABOVE ; ELSE BELOW   *****

        If Me.ListMasters.TextBox1.Text <> "" Then

            Dim TmpItemName As String = ListMasters.TextBox1.Text   '   ASSIGNS Entered Master Name in TmpItemName Variables

            ' Records the row being entered and the item column's index in the form fields tmpR1
            ' and tmpC1.
            tmpR1 = Me.KpGridW1.Grid.CurrentRow.Index
            tmpC1 = Me.GrdTag_Item

            ' The flag is set before the await so keys arriving during the load exit at the guard.
            ' Every path of the awaited function returns False, so the flag drops as soon as the
            ' load finishes.
            NewGlobalConstant.WaitAsyncEnterResponse = True

            NewGlobalConstant.WaitAsyncEnterResponse = Await LoadNewItemSetting_Task_ixdatixAsync(1)

            '###################  Loading Data from Master to TRANSACTION  ####################
            GlobalVariables.tmptestEnter_ProcessComplete = True


            ' Moves the current cell to the column chosen before the load, on the same row.
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(tmpEnterCol)

            NewGlobalConstant.WaitAsyncEnterResponse = False
            Application.DoEvents()

            Me.KpGridW1.Focus()
            Me.ListMasters.Visible = False
            Me.ListMasters.TextBox1.Text = ""
            Me.ListMasters.LBI.ListBox1.Items.Clear()

            ' Runs once the row's item, quantities and units are in place, with the row index and
            ' the column just moved to.
            Me.UpdateRowSetting(Me.KpGridW1.Grid.CurrentRow.Index, Me.KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
            Application.DoEvents()

        End If

    End Sub


    ''' <summary>
    ''' Writes the picked item into the current row, with ItemQty as the starting quantity, and
    ''' derives the alt and sub quantities from the item's conversion factors. It returns False on
    ''' every path.
    ''' </summary>
    Private Async Function LoadNewItemSetting_Task_ixdatixAsync(ByVal ItemQty As Double) As Task(Of Boolean)

        Dim ExitProc As Boolean = False

        Me.KpGridW1.Focus()
        Application.DoEvents()
        Me.KpGridW1.Grid.ClearSelection()

        ' With no item name there is nothing to load, and the row is left as it is.
        If Me.ListMasters.TextBox1.Text = "" Then
            Return False
        End If

        Dim PstkItem As NewMasterService.udtMasterItem

        ' Looks up the item record by the code resolved from the name, together with the name
        ' itself; every other argument is passed as a fixed value.
        PstkItem = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(Me.ListMasters.TextBox1.Text, ConstMasters.Item, 0), Me.ListMasters.TextBox1.Text, False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Item).Value = PstkItem.Name
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ItemGrp).Value = PstkItem.UnderGrp
        ' All three quantity cells start as ItemQty, each with its own decimal setting. The alt
        ' and sub quantities are then overwritten below wherever the conversion type text matches.
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(ItemQty), GlobalConstant.ConfInventoryVij.QtyDecimal)
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(ItemQty), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(ItemQty), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value = PstkItem.MainUnitName
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(CStr(PstkItem.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value = PstkItem.AltUnitName

        ' The conversion type is stored as unit-name text: AltConType 0 gives "Alt/Main", and any
        ' other value gives "Main/Alt".
        If PstkItem.AltConType = 0 Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value
        Else
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value
        End If

        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(CStr(PstkItem.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value = PstkItem.SubUnitName

        ' SubConType values 0 to 3 give Sub/Alt, Alt/Sub, Sub/Main and Main/Sub. Any other value
        ' leaves the cell's earlier content in place.
        If PstkItem.subConType = 0 Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value
        ElseIf PstkItem.subConType = 1 Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value
        ElseIf PstkItem.subConType = 2 Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value
        ElseIf PstkItem.subConType = 3 Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value
        End If

        ' Example: with ItemQty 1 and ConFAU 12, "Alt/Main" gives AltQty 1 × 12 = 12, and
        ' "Main/Alt" gives 1 / 12 ≈ 0.0833 before formatting. If the alt and main names are equal,
        ' both texts match and the multiply branch wins.
        If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value * Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value / Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        End If

        ' Must run after the alt quantity is set, since the first two branches read it. If the alt
        ' and sub names are equal, "X/X" matches both of the first two texts, and the extra
        ' inequality sends it to the divide branch.
        If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value * Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value / Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value * Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubUnit).Value Then
            Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value / Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

        ' Lowers the flag raised by the key handler before passing control on.
        GlobalConstant.EnterkeyForDllProcess = False
        Me.KpGridW1.Focus()
        Me.ListMasters.Visible = False
        Me.ListMasters.TextBox1.Text = ""

        If Not ExitProc Then
            ' ExitProc is never set to True here, so this hand-off runs on every call that gets
            ' past the empty-name check.
            Me.GridColEnter_Item_Task(False)
        End If

        ' Repeated after the call, so the grid ends up focused with the picker hidden and empty,
        ' whatever that call left.
        Me.KpGridW1.Focus()
        Me.ListMasters.Visible = False
        Me.ListMasters.TextBox1.Text = ""

        Return False

    End Function

    ''' <summary>
    ''' Loads the saved voucher into vchData. With no Await, it completes on the caller's thread
    ''' before the task is returned, and it must precede the grid info load that adds to vchData.
    ''' </summary>
    Private Async Function LoadModifyVch_Async() As Task

        Me.vchData = InventryModify_DLL.LoadModify_InvVch_DLL(Me.ModVchCode, Me.FormID)

    End Function

    Private Async Function LoadModifyGridInfo_Async() As Task

        Dim GridInfo As Object

        ' Fetches the saved body lines for this voucher code and type, then stores them on
        ' vchData.
        InventryModify_DLL.LoadModify_InvVch_GridInfo_DLL(Me.ModVchCode, Me.InventryVchtype, GridInfo, Me.FormID)
        Me.vchData.GridInfo = GridInfo
        ' The saved lines go into the grid and, through UpdateRowSetting, into the working
        ' PhysicalStkTrack rows that CvsetLoadDataFromInsertGrid and the save read.
        Dim C() As Integer = {GrdTag_Item, GrdTag_MainQty, GrdTag_AltQty, GrdTag_SubQty, GrdTag_MainUnit, GrdTag_AltUnit, GrdTag_SubUnit, GrdTag_ConFAU, GrdTag_ConFSU, GrdTag_MRP, GrdTag_UBC, GrdTag_Para1, GrdTag_Para2, GrdTag_Para3, GrdTag_Para4, GrdTag_Para5, GrdTag_ItemAddFld1, GrdTag_ItemAddFld2, GrdTag_ItemAddFld3}
        ' C and V pair by position: each holds 19 entries, the column index in C and its value in
        ' V. Saved quantities are written as stored and are not recomputed as they are for a new
        ' item.
        For i As Integer = 0 To UBound(Me.vchData.GridInfo)
            Dim L As InventryVoucherUDT.TranInvBodyDetails = Me.vchData.GridInfo(i)
            ' A line whose ItemCode is 0 marks the end of the saved lines, and the grid rows from
            ' there on are not touched. Row i must already exist in the grid.
            If L.ItemCode = 0 Then Exit For
            Dim V() As Object = {L.ItemName, KPQuantityFormat(L.MainQty, ConfInventoryVij.QtyDecimal), KPQuantityFormat(L.AltQty, ConfInventoryVij.AltQtyDecimal), KPQuantityFormat(L.SubQty, ConfInventoryVij.SubUnitDecimal), L.MainUnitName, L.AltUnitName, L.SubUnitName,
                KPQuantityFormat(L.ConFAU, ConfInventoryVij.AltQtyDecimal), KPQuantityFormat(L.ConFSU, ConfInventoryVij.SubUnitDecimal), L.ItemMRP, L.BCN, L.Para1, L.Para2, L.Para3, L.Para4, L.Para5, L.AddFld1, L.AddFld2, L.AddFld3}
            For k As Integer = 0 To UBound(C) : Me.KpGridW1.Grid.Rows(i).Cells(C(k)).Value = V(k) : Next
            ' Rebuilds the conversion text from the stored type: 1 gives "Main/Alt" and any other
            ' value gives "Alt/Main", matching the mapping used for a new item.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = If(L.ConFTypeAU = 1, L.MainUnitName & "/" & L.AltUnitName, L.AltUnitName & "/" & L.MainUnitName)
            ' Choose is 1-based, so stored type 2 selects the third choice, "Sub/Main". A type
            ' outside 0 to 3 makes Choose return Nothing.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Choose(L.ConFTypeSU + 1, L.SubUnitName & "/" & L.AltUnitName, L.AltUnitName & "/" & L.SubUnitName, L.SubUnitName & "/" & L.MainUnitName, L.MainUnitName & "/" & L.SubUnitName)
            ' Each loaded row goes through the same UpdateRowSetting call that follows entry of a
            ' new item.
            Me.UpdateRowSetting(i, 0, 0)
        Next

    End Function

    ''' <summary>
    ''' Async wrapper that runs newVchSetting synchronously before returning its task.
    ''' </summary>
    Private Async Function NewVchSetting_Async() As Task

        Me.newVchSetting()

    End Function

End Class
