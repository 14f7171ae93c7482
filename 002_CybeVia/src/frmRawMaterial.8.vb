' Drives keyboard entry on the raw material grid. A keystroke in the item, unit, quantity or
' main-unit price column opens an overlay control on top of that cell, seeded with the typed
' character. When the item overlay receives Enter, or after the item dialog has added or modified
' an item, the chosen item's master record fills the current row's units, quantities, prices and
' conversion labels. Focus then moves to the next visible cell. The add and modify paths pass
' their result through the shared Master_F3 and Master_AltM values, which are read after frmItem
' closes.
Imports GALRAZO

Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Picks an overlay by the current column and places it exactly over the cell by adding the
    ''' grid's Left/Top to the cell's display rectangle. The typed key becomes the first character
    ''' of the overlay's text. Other columns are ignored.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error here, such as having no current cell, jumps to ErrL and the keystroke
        ' is dropped silently.
        On Error GoTo ErrL
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' Tab, Enter and Escape never open an overlay, so navigation and cancel keys pass through
        ' to the grid.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then 'ItemName---
            ListMaster.TextBox1.Text = ""
            ' The text is cleared before the overlay is shown; the typed character is written only
            ' after focus has moved to the overlay.
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = CStr(e.KeyChar)
            ListMaster.TextBox1.SelectionStart = 1
            ' Sending a space and then a backspace leaves the text unchanged but pushes two real
            ' keystrokes through the overlay's own key handling.
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then 'Unit---
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = CStr(e.KeyChar)
            txtUnit.TextBox1.SelectionStart = 1
            If txtUnit.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then
            txtGrid1Qty.TextBox1.Text = ""
            txtGrid1Qty.TextBox1.SelectionStart = 1
            txtGrid1Qty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGrid1Qty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGrid1Qty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1Qty.Visible = True
            txtGrid1Qty.Focus()
            ' Val turns a non-digit into 0, so typing "a" starts the box at "0" while typing "7"
            ' starts it at "7".
            txtGrid1Qty.TextBox1.Text = CStr(Val(e.KeyChar))
            txtGrid1Qty.TextBox1.SelectionStart = 1
            Exit Sub
        End If
        Exit Sub
ErrL:
    End Sub

    ''' <summary>
    ''' Runs on keys in the item overlay. Add/modify shortcuts open the item dialog first; these and
    ''' Enter then fill the current row from the chosen item, and every other key returns at once.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' And binds tighter than Or, so this is (Alt+C) or F3, and F3 alone opens the add dialog.
        If (e.Alt = True And (e.KeyCode = Keys.C) Or e.KeyCode = Keys.F3) Then
            If (NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False) Then Exit Sub
            frmItem.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means nothing was added,
            ' and the handler stops.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the new item alone and selected, so the row fill below picks
            ' it exactly as if Enter had been pressed on it.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) _
            Or (e.Control = True And e.KeyCode = Keys.M) Then
            If (NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False) Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item being edited is looked up by the name currently typed in the overlay.
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Return Then

        Else
            Exit Sub
        End If

        Dim RCIdx As Integer
        Dim i As Integer
        i = 0
        Dim ThisRcIdx As Integer

        RCIdx = KpGridW1.Grid.CurrentCell.ColumnIndex
        ThisRcIdx = RCIdx


        ' Finds the first visible column right of the current one; if there is none, RCIdx stays
        ' equal to the current column.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                RCIdx = i
                Exit For
            End If
        Next

        ' Only the list's selected entry counts, so text typed without a matching selection
        ' becomes empty and is rejected below.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text

        ' This runs before the row is filled, so an empty pick leaves the row's cells as they were.
        If ListMaster.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListMaster.TextBox1.Text = "" Then Exit Sub

        Dim Itm As NewMasterService.udtMasterItem
        ' The full item record is loaded by code, converted from the picked name.
        Itm = C_NMS.LoadItemMaster(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), "", False, 0, 9, Nothing, 0)

        txtUnit.ListBox1.Items.Clear()
        txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Itm.MainUnit))
        ' The main unit is always listed; the alternate unit only if it differs from the main
        ' unit, and the sub unit only if it differs from the alternate one. With main=alt=sub
        ' there is one entry; with main≠alt and alt=sub there are two.
        If Itm.MainUnit <> Itm.AltUnit Then
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Itm.AltUnit))
        End If
        If Itm.AltUnit <> Itm.SubUnit Then
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Itm.SubUnit))
        End If

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Itm.Name
        ' Picking an item resets every quantity on the row to zero in the configured decimal
        ' formats.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.QtyDecimal)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Itm.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = Itm.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = Itm.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = Itm.SubUnitName

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(CStr(Itm.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Itm.MainPurPrice, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Itm.AltPurPrice, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Itm.SubPurPrice, 2)

        ' Replaces the purchase price written above, so the main-unit price ends as the costing
        ' result for this item and the row's zero main quantity.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(Itm.MasterCode, MCCode, Dated, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0, 0), 2)


        ' Type 0 labels the factor alternate-per-main: main "Box" and alternate "Pack" give
        ' "Pack/Box"; any other type gives "Box/Pack".
        If Itm.AltConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        End If
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(CStr(Itm.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' Types 0 to 3 pair the sub unit with the alternate or the main unit in either order; any
        ' other value leaves the label cell unchanged.
        If Itm.subConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        ElseIf Itm.subConType = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        ElseIf Itm.subConType = 2 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
        ElseIf Itm.subConType = 3 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        End If

        ' With a visible column found to the right, the caret moves to it; when none was found,
        ' RCIdx equals the current column and the caret moves to column 0 of the next row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> RCIdx And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or RCIdx > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' Pending messages are processed before and after the overlay is hidden, so the grid's
        ' focus change takes effect first.
        Application.DoEvents()
        ListMaster.Visible = False
        Application.DoEvents()
    End Sub

End Class
