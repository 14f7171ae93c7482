' Provides in-grid editing for a voucher-line grid. Typing a printable key on a cell floats a
' lookup or entry control over that cell and seeds it with the typed character. The location and
' bin lookups commit their selection back into the grid on Enter and then move the current cell
' forward. F3 or Alt+C opens the matching master form to add a record, and Alt+M or Ctrl+M opens
' it to modify the current one. Each master form reports its result through the shared Master_F3
' or Master_AltM variable, which these handlers read and then reset to an empty string.
Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Esc (27) pass through to the grid's own navigation, so only
        ' other characters open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' Each branch lays its editor over the current cell. GetCellDisplayRectangle with
        ' cutOverflow False returns the whole cell rectangle relative to the grid, and adding
        ' KpGridW1's Left and Top moves it into the form's coordinates.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True
            txtMC.Focus()
            ' The typed character becomes the editor's first character, and SelectionStart 1 puts
            ' the caret after it so the next keystrokes append to it.
            txtMC.TextBox1.Text = e.KeyChar
            txtMC.TextBox1.SelectionStart = 1
            ' SendKeys queues a space and then a backspace to the focused lookup textbox. The text
            ' ends up unchanged, but the control still handles two real keystrokes after the
            ' character was set.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin Then
            txtBin.TextBox1.Text = ""
            txtBin.TextBox1.SelectionStart = 1
            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBin.Visible = True
            txtBin.Focus()
            txtBin.TextBox1.Text = e.KeyChar
            txtBin.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName Then
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1
            txtItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItem.Visible = True
            txtItem.Focus()
            txtItem.TextBox1.Text = e.KeyChar
            txtItem.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process Then
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = e.KeyChar
            txtProcess.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
            ' Unlike the lookup columns, the reference, quantity, price and due-date editors keep
            ' their old text until the next assignment and send no keystrokes. Instead they set
            ' EnterKey_NotValid.
            txtVchNo.TextBox1.SelectionStart = 1
            txtVchNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchNo.Visible = True
            txtVchNo.Focus()
            txtVchNo.TextBox1.Text = e.KeyChar
            txtVchNo.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MQ Then
            txtMainQty.TextBox1.SelectionStart = 1
            txtMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMainQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMainQty.Visible = True
            txtMainQty.Focus()
            txtMainQty.TextBox1.Text = e.KeyChar
            txtMainQty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
            ' The price column reuses the txtMainQty editor, so price and quantity entry share one
            ' control.
            txtMainQty.TextBox1.SelectionStart = 1
            txtMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMainQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMainQty.Visible = True
            txtMainQty.Focus()
            txtMainQty.TextBox1.Text = e.KeyChar
            txtMainQty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub

    Private Sub txtMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown
        ' F3 or Alt+C adds a location master, but only when the user's MaterialCenter_Add
        ' permission allows it.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub

            ' The dialog is expected to put the name of any new record into Master_F3. It is
            ' cleared first so an empty value after the dialog closes means nothing was added.
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name and selected, so the commit step below,
            ' which reads ListBox1.Text, picks that name up. This branch does not exit, so it
            ' falls through and commits as if Enter had been pressed.
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True

        ElseIf e.Alt = True And e.KeyCode = Keys.M Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            ' The location name in the editor is turned into a master code with type 11, which is
            ' the same type used for location lookups further down.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim mOldSelectedColIndex, mSelectedColIndex, x As Integer
        mSelectedColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        mOldSelectedColIndex = mSelectedColIndex
        x = 0
        ' This scans right from the current column for the first visible cell in the row. If one
        ' is found, x and mSelectedColIndex hold its index. If none is found, mSelectedColIndex
        ' stays equal to the current column, which routes control to the next-row branch below.
        ' For example, from column 3 with column 4 hidden and column 5 visible, x becomes 5.
        For x = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(x).Visible = True Then mSelectedColIndex = x : Exit For
        Next

        ' The committed value is whatever is selected in the list, not the typed text. The cell is
        ' written before validation, so an empty selection leaves the cell empty.
        txtMC.TextBox1.Text = txtMC.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = txtMC.TextBox1.Text

        ' An empty selection shows the "No Item Found" message and resets YesNoClick to 0. The
        ' handler then hides the editor and stops without moving the current cell.
        If txtMC.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        txtMC.Visible = False
        If txtMC.TextBox1.Text = "" Then Exit Sub

        ' Choosing a location also fills the Bin cell with that location's default bin. The chain
        ' is location name, then location code (type 11), then default bin code, then bin name.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)))
        ' The chosen location's code is stored on the bin lookup control, which links later bin
        ' lookups on this form to this location.
        txtBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)

        ' When a later visible column exists and the current column is not 85, the cell moves
        ' right to column x. Otherwise it moves to the Save button on the last row, or to column 0
        ' of the next row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> mSelectedColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or mSelectedColIndex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(x)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        txtMC.Visible = False
        ' DoEvents processes pending window messages, so the hidden editor and the new focus take
        ' effect before the handler returns.
        Application.DoEvents()
    End Sub

    Private Sub txtBin_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBin.Text_KeyDown
        ' This mirrors the location handler for the bin column. It uses the Bin_Add and Bin_Modify
        ' permissions, the bin master form, and master type 130 for name-to-code lookups.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Add = False Then Exit Sub

            FrmBin.Master_F3New = True
            Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtBin.ListBox1.Items.Clear()
            txtBin.ListBox1.Items.Add(Master_F3)
            txtBin.ListBox1.SelectedIndex = 0
            txtBin.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' The new bin is placed as the only selected list item so the commit below uses it.
            ' Like the location branch, this falls through to commit.
            EnterKey_GridList = True

        ElseIf e.Alt = True And e.KeyCode = Keys.M Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False Then Exit Sub

            FrmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            FrmBin.ModMasterCode = C_MS.MasterName2Code(txtBin.TextBox1.Text, 130, 0)
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtBin.ListBox1.Items.Clear()
            txtBin.ListBox1.Items.Add(Master_AltM)
            txtBin.ListBox1.SelectedIndex = 0
            txtBin.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim mOldSelectedColIndex, mSelectedColIndex, x As Integer
        mSelectedColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        mOldSelectedColIndex = mSelectedColIndex
        x = 0
        For x = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(x).Visible = True Then mSelectedColIndex = x : Exit For
        Next

        ' As with locations, the selected list item overwrites the cell even when it is empty. An
        ' empty value then triggers the "No Item Found" message.
        txtBin.TextBox1.Text = txtBin.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = txtBin.TextBox1.Text

        If txtBin.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        txtBin.Visible = False
        ' Unlike a location, a bin fills no other cells. After a valid value, the handler only
        ' moves on to the next visible column or row.
        If txtBin.TextBox1.Text = "" Then Exit Sub

        ' This uses the same navigation rule as the location editor. It moves right to the next
        ' visible column unless the current column is 85 or none remains, and then goes to the
        ' Save button on the last row or to column 0 of the next row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> mSelectedColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or mSelectedColIndex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(x)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        txtBin.Visible = False
        Application.DoEvents()
    End Sub

End Class
