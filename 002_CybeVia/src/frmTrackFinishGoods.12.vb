' Handles keys in the item lookup list of a finished-goods tracking grid and fills the current
' grid row from the chosen item. The key handler can open the item master dialog to add an item
' (F3 or Alt+C) or modify one (Alt+M or Ctrl+M), putting the result in the list as its only entry.
' It can also accept Return. All three cases then share one path that checks the selection, finds
' the next visible column and awaits the row-filling function. The shared flag
' WaitAsyncEnterResponse blocks further key handling until that function finishes, and
' EnterkeyForDllProcess is set before filling and cleared inside it.
Imports System.Data.OleDb
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    Private Async Sub ListMasters_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMasters.Text_KeyDown
        ' While an earlier fill is still pending, every key is ignored so the same row is not
        ' filled twice.
        If NewGlobalConstant.WaitAsyncEnterResponse Then Exit Sub

        ' And binds tighter than Or in VB, so this matches F3 alone or Alt+C, not C alone.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add Then Exit Sub
            My.Forms.frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            My.Forms.frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            My.Forms.frmItem.ShowDialog(Me)
            My.Forms.frmItem.Dispose()
            ' An empty Master_F3 after the dialog closes means no item name came back, so nothing
            ' changes.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The new item becomes the only selected entry, so the shared Return path below picks
            ' it up as if the user had chosen it.
            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify Then Exit Sub
            My.Forms.frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog is given the code looked up from the name currently typed, using the same
            ' lookup arguments (6, 0) as the fill function.
            My.Forms.frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0)
            My.Forms.frmItem.ShowDialog(Me)
            My.Forms.frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If

        ' Choosing the end-of-list marker ends item entry and moves focus to the save button
        ' instead of filling a row.
        If ListMasters.LBI.ListBox1.Text = "<-- End of List -->" Then
            ListMasters.Visible = False
            cmdSave.Focus()
            Exit Sub
        End If

        ' NextCol is the first visible cell to the right in the current row. For example, if the
        ' current column is 2, column 3 is hidden and column 4 is visible, NextCol is 4. If no
        ' column to the right is visible, it stays on the current column.
        Dim NextCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim i As Integer
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                NextCol = i
                Exit For
            End If
        Next

        GlobalConstant.EnterkeyForDllProcess = True
        CompInfo.EnterKey_GridList = True
        ListMasters.TextBox1.Text = ListMasters.LBI.ListBox1.Text
        If ListMasters.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "No Item Found"
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        End If
        ' After the warning, an empty selection stops here before any flag or grid change.
        If ListMasters.TextBox1.Text = "" Then Exit Sub

        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItemName
        NewGlobalConstant.WaitAsyncEnterResponse = True
        NewGlobalConstant.WaitAsyncEnterResponse = Await LoadNewItemSetting_Task_vijAsync()
        ' The due date cell is written after the fill, from Dated converted by
        ' SetDate_2_RomanNepali.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDated).Value = GlobalConstant.SetDate_2_RomanNepali(Dated)
        GlobalVariables.tmptestEnter_ProcessComplete = True
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol)
        Application.DoEvents()
        KpGridW1.Focus()
        ListMasters.Visible = False
        ListMasters.TextBox1.Text = ""
        ListMasters.LBI.ListBox1.Items.Clear()
        Application.DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Looks up the item by the code for the selected name and writes its name, units and
    ''' conversion factors into the current row. It also writes the form's process name and TrackID,
    ''' zero quantities, costing from the main sale price and a zero amount. It awaits nothing, so
    ''' it runs to completion synchronously.
    ''' </summary>
    Private Async Function LoadNewItemSetting_Task_vijAsync() As Task(Of Boolean)
        Debug.Print("LoadNewItemSetting_Task_vijAsync " & KpGridW1.Grid.CurrentRow.Index & "  " & NewGlobalConstant.WaitAsyncEnterResponse)
        KpGridW1.Grid.ClearSelection()
        ' Without a selected name it returns without touching the row.
        If ListMasters.TextBox1.Text = "" Then Return False

        Dim ItemInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, False, 0, 9, Dated, 0, False, 0, False, True, MCCode, "", "", "", 1)
        ' When PickLastPurPrice is off, PurVchCode is reset to 0.
        If Not MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice Then MasterStuctures.udtPurchaseVch_Det.PurVchCode = 0

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = ItemInfo.Name
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = GlobalConstant.C_MS.MasterCode2Name(ProcessCode)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = TrackID
        ' Main, alternate and sub quantities all start at zero, formatted with QtyDecimal.
        ' Conversion factors use their own decimal settings.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = ItemInfo.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = ItemInfo.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = ItemInfo.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = ItemInfo.SubUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(CStr(ItemInfo.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = ItemInfo.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = ItemInfo.AltConType
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(CStr(ItemInfo.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = ItemInfo.SubUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = ItemInfo.subConType
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Costing).Value = GlobalConstant.KPCurrencyFormat(ItemInfo.MainSalePrice, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        ' This clears the flag the key handler set before calling, so later Enter handling sees
        ' that the fill is done.
        GlobalConstant.EnterkeyForDllProcess = False
        KpGridW1.Focus()
        ListMasters.Visible = False
        ListMasters.TextBox1.Text = ""
        Return False
    End Function
End Class
