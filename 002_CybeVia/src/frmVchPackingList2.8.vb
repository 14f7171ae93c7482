' Handles in-place editing of a packing-list grid and saving of the voucher. A keypress in a grid
' cell places one of three overlay editors over the current cell, using the cell's display
' rectangle: the item list, a numeric box or a description box. The overlay is seeded with the
' typed character and given focus. Enter in an overlay writes its text back to the cell, calls
' UpdateRowSetting_FromGrid for the row, and moves the current cell to the next visible column or
' to column 0 of the next row. The item add and modify dialogs return their result through the
' shared Master_F3 and Master_AltM values, and save fills vchData before running VoucherSaver.Save
' on a worker thread.
Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F3 or Alt+C opens the item dialog in add mode, and Alt+M or Ctrl+M opens it in modify mode;
    ''' both branches read the dialog's result from a shared string after it closes.
    ''' </summary>
    Private Sub ListPackMaterial_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPackMaterial.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.Alt = True And e.KeyCode = Windows.Forms.Keys.C) Then 'New Item
            ' The permission check comes before any dialog is shown, so without add rights the key
            ' is simply ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub 'Item add permission from user control
            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a value left from an earlier call
            ' is not taken as a new item; an empty value afterwards means nothing came back.
            Master_F3 = "" : frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the single returned name and that entry is selected, so the
            ' list and its text box both hold the new item.
            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(Master_F3)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Master_AltM is also cleared here, so a stale modify result cannot be applied on a
            ' later Alt+M.
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then 'Modify Item
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub 'Item modify permission from user control
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item to modify is found by the name now in the list's text box, which
            ' MasterName2Code turns into the code handed to the dialog.
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListPackMaterial.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' An empty Master_AltM after the dialog leaves the list unchanged.
            If Master_AltM = "" Then Exit Sub
            ListPackMaterial.ListBox1.Items.Clear()
            ListPackMaterial.ListBox1.Items.Add(Master_AltM)
            ListPackMaterial.ListBox1.SelectedIndex = 0
            ListPackMaterial.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub ListPackMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPackMaterial.Load
    End Sub
    ''' <summary>
    ''' Losing focus hides the description overlay without writing its text; only Enter in
    ''' txtDescription_Text_KeyDown commits it to the cell.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub

    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        Dim I As Integer, J As Integer, LasColIndex As Integer, Vrowindex As Integer
        LasColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex : J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 : Vrowindex = KpGridW1.Grid.ColumnCount - 1
        For I = J To Vrowindex
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then LasColIndex = I : Exit For
        Next
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus() : txtDescription.TextBox1.Text = ""
            ' DoEvents processes pending window messages, such as the focus change and the hidden
            ' overlay, before the row is recalculated.
            System.Windows.Forms.Application.DoEvents()
            UpdateRowSetting_FromGrid(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)
            ' In VB, And binds tighter than Or, so this reads: a visible column was found, and
            ' either the current column is neither LasColIndex nor 40, or LasColIndex is above 40.
            ' For example, current 10 with the next visible column 12 gives I = 12 and a move to
            ' column 12.
            If I < KpGridW1.Grid.ColumnCount And (KpGridW1.Grid.CurrentCell.ColumnIndex <> LasColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 40 Or LasColIndex > 40) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' With no visible column to the right, editing continues at column 0 of the next
                ' row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' While no pending party reference is chosen (PenVchcode = 0), any typing in the grid is
        ' refused with a message, and focus goes to the party field.
        If PenVchcode = 0 Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Pending Party Ref. Not Selected" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtParty.Focus() : Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName Then
            ' The cell rectangle is in the grid's own coordinates, so KpGridW1's Left and Top are
            ' added to place the overlay exactly over the cell.
            ListPackMaterial.TextBox1.Text = "" : ListPackMaterial.TextBox1.SelectionStart = 1 : ListPackMaterial.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left : ListPackMaterial.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPackMaterial.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' The typed character becomes the overlay's first character, and the caret is put
            ' after it so typing carries on.
            ListPackMaterial.Visible = True : ListPackMaterial.Focus() : ListPackMaterial.TextBox1.Text = e.KeyChar : ListPackMaterial.TextBox1.SelectionStart = 1
            ' Typing and erasing a space leaves the text unchanged but still raises key input in
            ' the now-focused list control.
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            Exit Sub
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            ' Main quantity, packed quantity and gross weight share the same numeric overlay;
            ' which column it commits to is decided later from the current column index.
            txtNumber.TextBox1.SelectionStart = 1 : txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left : txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width : txtNumber.Visible = True : txtNumber.Focus() : txtNumber.TextBox1.Text = e.KeyChar : txtNumber.TextBox1.SelectionStart = 1 : EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PackedQty Then
            txtNumber.TextBox1.SelectionStart = 1 : txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left : txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width : txtNumber.Visible = True : txtNumber.Focus() : txtNumber.TextBox1.Text = e.KeyChar : txtNumber.TextBox1.SelectionStart = 1 : EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrossWeight Then
            txtNumber.TextBox1.SelectionStart = 1 : txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left : txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width : txtNumber.Visible = True : txtNumber.Focus() : txtNumber.TextBox1.Text = e.KeyChar : txtNumber.TextBox1.SelectionStart = 1 : EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Marka Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Remarks Then
            ' Marka and Remarks use the description overlay in normal case, cleared first so the
            ' old cell text is not kept.
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = "" : txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True : txtDescription.Focus() : txtDescription.TextBox1.Text = e.KeyChar : txtDescription.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub
    Private Sub txtNumber_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim I As Integer, J As Integer, LasColIndex As Integer, Vrowindex As Integer
        ' Escape returns before anything is written, leaving the overlay visible and the cell
        ' unchanged.
        If e.KeyCode = Windows.Forms.Keys.Escape Then Exit Sub
        LasColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex : J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 : Vrowindex = KpGridW1.Grid.ColumnCount - 1
        For I = J To Vrowindex
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then LasColIndex = I : Exit For
        Next
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Val returns 0 for empty or non-numeric text, so such input becomes "0.00"; "12abc"
            ' gives 12 and is kept as typed before formatting.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            ' Each quantity column is formatted with its own decimal setting; gross weight uses
            ' currency format with 2 decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PackedQty Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_PackedQty).Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrossWeight Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_GrossWeight).Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            ' The conversion type is matched against unit names joined by "/". With alt unit "A",
            ' main unit "M", MainQty 24 and ConFAU 0.5: type "A/M" gives AltQty 12 and "M/A" gives
            ' 48. If neither matches, AltQty keeps its value.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            End If
            ' SubQty is derived after AltQty, so the Sub/Alt and Alt/Sub cases use the freshly
            ' recomputed AltQty; the first matching type wins, and the Main-based cases use
            ' MainQty.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            End If
            ' Handled and SuppressKeyPress keep Enter from also reaching the text box as a
            ' KeyPress.
            e.Handled = True : e.SuppressKeyPress = True : EnterKey_NotValid = True
            UpdateRowSetting_FromGrid(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName, 0)
            ' Same move rule as the description overlay, with 75 as the fixed column index in
            ' place of 40.
            If I < KpGridW1.Grid.ColumnCount And (KpGridW1.Grid.CurrentCell.ColumnIndex <> LasColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or LasColIndex > 75) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' The overlay is hidden only after the current cell has moved.
            txtNumber.Visible = False
        End If
    End Sub
    ' As frmVchPackingList's save: the lines from the working tran2 rows, the status picked in
    ' frmVchPackStatus, and the voucher saved by VoucherSaver.Save off the UI thread with the progress bar.
    Private Async Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SetEditTypeTemp = True
        ' The grid is loaded into vchData first, so the check below reads the first line of the
        ' current grid.
        CvsetLoadDataFromInsertGrid()
        ' Only the first line is checked: an item code of 0 there blocks the save.
        If vchData.GridInfo(0).ItemCode = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Item Name S.No 1"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' YesNoClick is reset before the status dialog; unless the dialog sets it to non-zero, the
        ' save is cancelled.
        YesNoClick = 0
        frmVchPackStatus.ShowDialog(Me)
        frmVchPackStatus.Dispose()
        If YesNoClick = 0 Then Exit Sub
        ' The button stays disabled during the Await, so a second click cannot start another save
        ' while one runs.
        cmdSave.Enabled = False
        vchData.VchCode = ModVchCode
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' The number is right-aligned to 20 characters: "45" becomes 18 spaces followed by "45",
        ' and longer text is left as is.
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ")
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        vchData.Narr1 = txtNarration1.TextBox1.Text
        vchData.Narr2 = txtNarration2.TextBox1.Text
        vchData.ExternalVchCode = PenVchcode
        vchData.PackStatus = frmVchPackStatus.PackingStatus
        vchData.UserName = CurrentUser
        ' Progress(Of Integer) is created on the UI thread and posts each report back to it, so
        ' the worker can drive ProgBar without cross-thread access.
        Dim Saver As New VoucherSaver With {.Owner = Me, .Reporter = New Progress(Of Integer)(Sub(x) KpBackScreen1.ProgBar.Value = x)}
        ' Await resumes on the UI thread, so the button and form can be touched directly
        ' afterwards.
        Await Task.Run(AddressOf Saver.Save)
        cmdSave.Enabled = True
        ' A positive ModVchCode closes the form after saving; otherwise newVchSetting and
        ' BlankGrid prepare it for the next voucher.
        If ModVchCode > 0 Then
            Me.Close()
        Else
            newVchSetting()
            BlankGrid()
        End If
    End Sub
End Class
