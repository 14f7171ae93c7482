' Handles in-cell editing for the job card grid on this form. A printable key pressed on certain
' columns moves a matching editor control over the current cell and seeds it with that key. The
' location (txtMC) and bin (txtBin) editors' key-down handlers then write the chosen value back
' into the grid and move focus on. Both editors can also open their master form to add a record
' (F3 or Alt+C) or modify one (Alt+M or Ctrl+M), and they pick up the returned name through the
' shared Master_F3 and Master_AltM variables. Committing a location also fills the row's bin and
' several other empty cells from header fields.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports GALRAZO

Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch handles one grid column. It places its editor over the current cell and hands it
    ''' the typed character. The display rectangle is relative to the grid, so KpGridW1.Left and Top
    ''' are added to align the editor within the grid's container.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Escape (27) are left to the grid, so navigation keys never open
        ' an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
            ' The text is cleared before the editor is moved and focused, so no earlier value
            ' shows while it is placed; the typed key is put in after focus.
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True
            txtMC.Focus()
            ' The typed character becomes the editor's whole text. SelectionStart = 1 puts the
            ' caret after it, so further typing appends.
            txtMC.TextBox1.Text = e.KeyChar
            txtMC.TextBox1.SelectionStart = 1
            ' A space and a backspace are queued to the now-focused editor. The net text stays the
            ' single typed character, but the editor receives them as real keystrokes, as it would
            ' for normal typing.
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
            ' Unlike the lookup columns above, this editor is not cleared first and gets no
            ' SendKeys pair; it sets the shared EnterKey_NotValid flag instead.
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
            ' The Price column is edited with the same txtMainQty control used for the MQ column.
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
            '--------------- Due Date Coding
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            ' The cell's current value is loaded here, but the typed character assigned below
            ' replaces it.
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
    ''' <summary>
    ''' Only F3/Alt+C (add), Alt+M/Ctrl+M (modify) and Enter go on to the commit and navigation code
    ''' below; any other key returns at once and leaves the editor open.
    ''' </summary>
    Private Sub txtMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown
        Dim i As Integer
        Dim ColumnVal As Integer
        Dim StartColumn As Integer
        Dim EndColumn As Integer

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' The add path is gated by the user's MaterialCenter_Add permission; without it the
            ' key does nothing.
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog, so if it is still empty afterwards the user
            ' added nothing and the handler stops with the editor still open.
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to just the new name and that name is selected, because the
            ' commit below reads ListBox1.Text, not the typed text.
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            ' The typed location name is turned into its master code with the same MasterName2Code
            ' arguments (11, 0) used for this column elsewhere here, so the dialog opens on that
            ' record.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            ' Master_AltM is cleared only after it is used, so it must be empty on entry for
            ' "nothing modified" to be detected.
            If Master_AltM = "" Then Exit Sub
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Any key other than the handled ones ends here, before the cell is written.
            Exit Sub
        End If
        ColumnVal = KpGridW1.Grid.CurrentCell.ColumnIndex
        StartColumn = ColumnVal
        i = 0
        ' Searches rightward for the next visible cell. Example: current column 3, column 4
        ' hidden, column 5 visible gives ColumnVal = 5 and i = 5. If none is visible, ColumnVal
        ' stays the current column and i ends one past the last index.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColumnVal = i : Exit For
            End If
        Next

        ' The committed value is the list's selected text, so typed text that matches no list
        ' entry commits as empty.
        txtMC.TextBox1.Text = txtMC.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = txtMC.TextBox1.Text
        ' An empty value shows an "Invalid Data" message and leaves the cell empty.
        If txtMC.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        txtMC.Visible = False
        ' On an empty value the handler returns without defaulting other cells or moving focus.
        If txtMC.TextBox1.Text = "" Then Exit Sub

        ' Derives the row's bin: location name to location code, then to its default bin code,
        ' then to the bin name, overwriting any bin already in the row.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)))
        ' The bin editor is given this row's location code through ListBinMC_CodeAllocate.
        txtBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)
        ' The next lines fill only cells that are still Nothing, so values the user already
        ' entered are kept.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = txtDate1.TextBox1.Text
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobCardNo).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobCardNo).Value = txtType2.TextBox1.Text
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefCode).Value = 0
        ' The colon makes the increment part of the single-line If, so the counter moves only when
        ' a reference is made. Example: job card text "JC12" with refnoUpdate = 3 gives "JC12/3"
        ' and leaves the counter at 4.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = txtType2.TextBox1.Text & "/" & refnoUpdate : refnoUpdate = refnoUpdate + 1
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Party).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Party).Value = txtParty.TextBox1.Text
        ' An empty main quantity is taken as a new row, and its quantity, alternate and sub-unit
        ' quantities, price and amount are set to formatted zeros using the configured decimal
        ' places.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(0, 2)
        End If
        ' Moves to the next visible column found above, except when the current column is 85 and
        ' the next visible one is not past 85. Otherwise focus goes to the first cell of the next
        ' row, or to the Save button on the last row. Example: from column 3 with column 5
        ' visible, focus goes to column 5.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ColumnVal > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' The editor is hidden again, and DoEvents runs pending messages so the hide and the focus
        ' change are processed before the handler returns.
        txtMC.Visible = False : Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Follows the same add, modify and commit steps as the location editor, but uses the bin
    ''' permissions, FrmBin and code argument 130, and fills no other cells of the row.
    ''' </summary>
    Private Sub txtBin_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBin.Text_KeyDown
        Dim i As Integer
        Dim ColumnVal As Integer
        Dim StartColumn As Integer
        Dim EndColumn As Integer

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' The add path needs the Bin_Add permission; without it F3 or Alt+C does nothing.
            If ConfUserControl.MasterDetails.Bin_Add = False Then
                Exit Sub
            End If
            ' As with the location editor, an empty Master_F3 after the dialog means no bin was
            ' added.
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
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Bin_Modify = False Then
                Exit Sub
            End If
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            ' The current bin name is resolved with MasterName2Code arguments (130, 0) so the
            ' modify dialog opens on that bin.
            FrmBin.ModMasterCode = C_MS.MasterName2Code(txtBin.TextBox1.Text, 130, 0)
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtBin.ListBox1.Items.Clear()
            txtBin.ListBox1.Items.Add(Master_AltM)
            txtBin.ListBox1.SelectedIndex = 0
            txtBin.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
        ColumnVal = KpGridW1.Grid.CurrentCell.ColumnIndex
        StartColumn = ColumnVal
        i = 0
        ' Finds the next visible column to the right. If there is none, ColumnVal keeps the
        ' current index and the row-advance branch below is taken.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColumnVal = i : Exit For
            End If
        Next

        ' As for locations, the bin value is taken from the list selection, and an empty result
        ' raises the "No Item Found" message.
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
        If txtBin.TextBox1.Text = "" Then Exit Sub
        ' Uses the same navigation rule as the location editor: the next visible column, then the
        ' next row's first cell, or Save on the last row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ColumnVal > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        txtBin.Visible = False : Application.DoEvents()

    End Sub
End Class
