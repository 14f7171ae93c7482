' Handles key presses in the cells of an editable grid on this form, acting on four lookup-backed
' columns (bin, location, process and item) plus a reference-number column. F3 or Alt+C opens a
' master dialog in add mode, and Alt+M or Ctrl+M opens it in modify mode. Each of these is gated
' by a user permission flag. The dialog returns its chosen name through the shared Master_F3 or
' Master_AltM values, which are then written into the cell and cleared. Enter on an empty lookup
' cell places a floating lookup control over the cell instead of moving on. Enter on a filled cell
' may first pass data on to another control or a parameter dialog, then moves to the next visible
' column, the next row, or the save button.
Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The add and modify blocks are separate If statements, not one chain, so each is tested in
    ''' turn before the Enter handling. A failed permission check uses Exit Sub, which also skips
    ''' everything after it in this handler.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer
        ' ColNum is only passed through to MasterName2Code; this handler never reads it back.
        Dim ColNum As Long
        ' Add mode for the bin column. Master_F3 is emptied before the dialog, so an empty value
        ' afterwards means the dialog returned nothing; the handler then exits and leaves the cell
        ' unchanged.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Add = False Then Exit Sub
            FrmBin.Master_F3New = True
            Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
            ' The dialog is modal, so the following lines run only after it closes. It is then
            ' disposed, and its result is read only from Master_F3.
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' Writes the returned name into the current row's bin cell, then clears Master_F3 so a
            ' later add starts from empty. It also raises EnterKey_GridList, the same flag that
            ' the Enter navigation sets further down.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        End If
        ' Modify mode for the bin column. MasterName2Code turns the cell's current name into a
        ' code, using the number 130 for this column, and that code tells the dialog which record
        ' to open.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False Then Exit Sub
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            FrmBin.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, ColNum)
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            ' Master_AltM is read after the dialog closes. An empty value leaves the cell as it
            ' was; otherwise the value is copied into the cell and reset to empty.
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = Master_AltM
            Master_AltM = ""
        End If

        ' The location, process and item columns repeat the same add and modify pattern, each with
        ' its own dialog, permission flags and titles. The numbers passed to MasterName2Code for
        ' them are 11, 206 and 6, and 11 is used again for the location column further down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, ColNum)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_AltM
            Master_AltM = ""
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value, 206, ColNum)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Master_AltM
            Master_AltM = ""
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, ColNum)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = Master_AltM
            Master_AltM = ""
        End If
        ' Enter on an empty location cell opens the lookup instead of moving on. Len gives 0 for
        ' both an empty and a Nothing cell value, so either case reaches this branch. The branches
        ' form one ElseIf chain, so at most one lookup opens per key press, and the final Else
        ' holds the normal Enter handling.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            ' The lookup is placed over the current cell by adding the cell's rectangle within the
            ' grid to the grid's own position on the form. For a cell at x 120 inside a grid
            ' placed at x 10, Left becomes 130. Passing False takes the whole cell rectangle
            ' rather than only its visible part, and the width matches the cell.
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True
            txtMC.Focus()
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            ' When the lookup list holds items, a space and then a backspace are queued to the
            ' now-focused control. Its text is therefore edited and returned to empty, and that
            ' edit goes through whatever handles typing in the lookup.
            If txtMC.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value) = 0 Then
            txtBin.TextBox1.Text = ""
            txtBin.TextBox1.SelectionStart = 1
            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBin.Visible = True
            txtBin.Focus()
            txtBin.TextBox1.Text = ""
            txtBin.TextBox1.SelectionStart = 1
            If txtBin.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value) = 0 Then
            txtVchNo.TextBox1.Text = ""
            txtVchNo.TextBox1.SelectionStart = 1
            txtVchNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchNo.Visible = True
            txtVchNo.Focus()
            txtVchNo.TextBox1.Text = ""
            txtVchNo.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) = 0 Then
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1
            txtItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItem.Visible = True
            txtItem.Focus()
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1
            If txtItem.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value) = 0 Then
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            If txtProcess.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        Else
            ' Enter on a filled location cell hands that location's code to the bin lookup's
            ' ListBinMC_CodeAllocate before the normal move. The code comes from MasterName2Code
            ' with the same number 11 that the location modify path uses.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value <> Nothing Then
                    txtBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, ColNum)
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter Then
                ' When the row's EnbleParam cell is "Y", Enter on a filled item cell opens a
                ' parameter dialog. First the shared OpnJobCardRef values are emptied, then loaded
                ' from the row's five parameter cells and its BCN, lot number and track ID cells.
                ' The item name and group are handed to the dialog directly.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y" Then
                    'Fetch Params
                    OpnJobCardRef_Param1 = ""
                    OpnJobCardRef_Param2 = ""
                    OpnJobCardRef_Param3 = ""
                    OpnJobCardRef_Param4 = ""
                    OpnJobCardRef_Param5 = ""
                    OpnJobCardRef_UBC = ""
                    OpnJobCardRef_LotNo = ""
                    OpnJobCardRef_TrackID = ""
                    OpnJobCardRef_Param1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
                    OpnJobCardRef_Param2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
                    OpnJobCardRef_Param3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
                    OpnJobCardRef_Param4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
                    OpnJobCardRef_Param5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
                    OpnJobCardRef_UBC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value
                    OpnJobCardRef_LotNo = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value
                    OpnJobCardRef_TrackID = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value
                    FrmOpnJobCardOpenRefParm.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
                    FrmOpnJobCardOpenRefParm.ItemGrpCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value
                    ' The dialog is shown modally without an owner. Once it closes, the shared
                    ' values, changed or not, are copied back into the same eight cells of the
                    ' current row.
                    FrmOpnJobCardOpenRefParm.ShowDialog()
                    FrmOpnJobCardOpenRefParm.Dispose()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = OpnJobCardRef_Param1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = OpnJobCardRef_Param2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = OpnJobCardRef_Param3
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = OpnJobCardRef_Param4
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = OpnJobCardRef_Param5
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = OpnJobCardRef_UBC
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = OpnJobCardRef_LotNo
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = OpnJobCardRef_TrackID
                End If
            End If
            Dim ColIndex, CurrCol As Integer
            ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Navigation searches from one column past the current one and stops at the first
            ' visible cell in the row. For example, from column 3 with column 4 hidden and column
            ' 5 visible, ColIndex becomes 5. If no later column is visible, ColIndex keeps the
            ' current column.
            If e.KeyCode = Keys.Enter Then
                ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                CurrCol = ColIndex
                For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        ColIndex = I
                        Exit For
                    End If
                Next
                EnterKey_GridList = True
                ' SuppressKeyPress stops the grid's own Enter handling, which would otherwise move
                ' the selection down a row, so only the moves below take effect.
                e.SuppressKeyPress = True
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColIndex > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                Else
                    ' When no later visible column exists, the last row passes focus to cmdSave,
                    ' and any other row moves to column 0 of the next row.
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If
                ' Focus is set on the grid as the last step of every Enter that reaches
                ' navigation.
                KpGridW1.Focus()

            End If
        End If

    End Sub

End Class
