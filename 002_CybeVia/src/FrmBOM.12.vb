' Keyboard handlers for the bill-of-materials form's pop-up pickers and master lookups. Enter in
' the by-product grid's unit or alternate picker copies the list choice into the current row. It
' then moves the grid's current cell to the next visible column, or to the first cell of the next
' row, and hides the picker. Enter on the item picker reloads the unit list and the parameter
' field from the loaded item master. F3 or Alt+C opens an add dialog, and Alt+M or Ctrl+M a modify
' dialog, for items or material centers; each dialog hands its result back through the shared
' fields Master_F3 and Master_AltM, which are read after ShowDialog returns.
Imports System.Data.SqlClient
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    Private Sub txtGrid2Unit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid2Unit.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim m_Col As Integer
            m_Col = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
            Dim ColCurNo As Integer
            ColCurNo = m_Col
            Dim i As Integer = 0
            Dim iTotCol As Integer
            ' m_Col becomes the first visible column right of the current one, and i keeps that
            ' index after Exit For. If no later column is visible, i ends at ColumnCount. Example:
            ' current 3, column 4 hidden, 5 visible gives m_Col = 5 and i = 5.
            For i = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
                If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    m_Col = i
                    Exit For
                End If
            Next
            ' Everything below reads TextBox1, so the list's selection is what gets stored and
            ' checked for empty.
            txtGrid2Unit.TextBox1.Text = txtGrid2Unit.ListBox1.Text
            ' Column 2 and the wastage-unit column get the same value: the picker text run through
            ' C_MS name-to-code and back to a name.
            KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(2).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtGrid2Unit.TextBox1.Text, 8, 0))
            KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtGrid2Unit.TextBox1.Text, 8, 0))

            If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
                ' The column test uses the current cell before it moves, so the wastage dialog
                ' opens only when Enter is pressed from the GrdTagByProduct_Unit column.
                If KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_Unit And e.KeyCode = Keys.Enter Then
                    ' Bom_WastageQty and Bom_WastageUnit carry data in and out of the dialog. They
                    ' are seeded from the row before ShowDialog and written back after it closes,
                    ' so the dialog starts from the unit just stored above.
                    Bom_WastageQty = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageQty).Value
                    Bom_WastageUnit = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value
                    frmBOMWastage.ItemName = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value
                    frmBOMWastage.ShowDialog()
                    frmBOMWastage.Dispose()
                    KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageQty).Value = Bom_WastageQty
                    KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value = Bom_WastageUnit

                End If
            End If
            ' The empty check runs after the row is written and any wastage dialog is shown. On
            ' empty text the message appears and the handler exits, leaving the picker visible and
            ' the current cell unmoved.
            If txtGrid2Unit.TextBox1.Text = "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No Unit Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            End If

            If txtGrid2Unit.TextBox1.Text = "" Then
                Exit Sub
            End If
            ' VB evaluates And before Or, so the test is (a later visible column exists and the
            ' current column is not 85) or m_Col is above 85. Example: current 3 with next visible
            ' 5 goes to Cells(5); current 85 with no later visible column goes to the next row's
            ' first cell.
            If KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> m_Col And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 85 Or m_Col > 85 Then
                KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i)
                KpGridWByProduct.Focus()
            Else
                KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridWByProduct.Focus()
            End If
            ' DoEvents lets the focus change be processed before the picker is hidden, and runs
            ' again after hiding.
            Application.DoEvents()
            txtGrid2Unit.Visible = False
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the unit picker, but the list text goes only into the GrdTagByProduct_AltYN
    ''' column, with no empty check and no wastage dialog.
    ''' </summary>
    Private Sub KpListDefault2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid2Alt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim m_Col As Integer
            m_Col = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
            Dim ColCurNo As Integer
            ColCurNo = m_Col
            Dim i As Integer = 0
            Dim iTotCol As Integer
            For i = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
                If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    m_Col = i
                    Exit For
                End If
            Next
            Grid2Alt.TextBox1.Text = Grid2Alt.ListBox1.Text
            KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltYN).Value = Grid2Alt.TextBox1.Text

            ' Same navigation rule as the unit picker: the next visible column i, otherwise the
            ' first cell of the next row.
            If KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> m_Col And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 85 Or m_Col > 85 Then
                KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i)
                KpGridWByProduct.Focus()
            Else
                KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridWByProduct.Focus()
            End If
            Application.DoEvents()
            Grid2Alt.Visible = False
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Left empty, so leaving the item picker does nothing here.
    ''' </summary>
    Private Sub txtItemName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.LostFocus
    End Sub
    Private Sub txtItemName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The selected item name is copied into txtName only while ModMasterCode is zero.
            If ModMasterCode = 0 Then
                txtName.TextBox1.Text = txtItemName.ListBox1.Text
            End If
            ' The item master is loaded by the code found for the list's text. Its unit fields and
            ' parameter flag drive the rest of this branch.
            Dim udtMasterItem As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtItemName.ListBox1.Text, 6, 0), "", False, 0, 9, Date.MinValue, 0)
            ' The unit list is rebuilt for each item. The main unit is always added, the alternate
            ' unit only if it differs from main, and the sub unit only if it differs from both.
            ' Example: main 1, alt 2, sub 1 lists main once.
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(udtMasterItem.MainUnit))

            If udtMasterItem.MainUnit <> udtMasterItem.AltUnit Then
                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(udtMasterItem.AltUnit))
            End If

            If udtMasterItem.AltUnit <> udtMasterItem.SubUnit And udtMasterItem.MainUnit <> udtMasterItem.SubUnit Then
                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(udtMasterItem.SubUnit))
            End If

            ' Both the list and the text box default to the main unit, whatever else was added.
            txtUnit.ListBox1.Text = C_MS.MasterCode2Name(udtMasterItem.MainUnit)
            txtUnit.TextBox1.Text = C_MS.MasterCode2Name(udtMasterItem.MainUnit)

            ' The parameter field shows only when the global parameter setting and the item's own
            ' flag are both true. Otherwise it is hidden and reset to N, so a value from an
            ' earlier item is not kept.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtMasterItem.ParameterDet = True Then
                txtEnableParameter.Visible = True
                Label8.Enabled = True
            Else
                txtEnableParameter.Visible = False
                Label8.Enabled = False
                txtEnableParameter.TextBox1.Text = "N"
            End If
        End If

        ' F3 or Alt+C adds a new item; without add rights the key is ignored. Master_F3 is cleared
        ' first, so a non-empty value after the dialog closes is the name it returned.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The picker list is replaced by just the new name, which is selected. Both shared
            ' fields are then cleared and EnterKey_GridList is set.
            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_F3)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        ' Alt+M or Ctrl+M edits the item named in the text box, looked up by its code. The result
        ' comes back in Master_AltM, and an empty value leaves the picker untouched.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            ' The list is narrowed to the returned name, and Master_AltM is cleared afterwards.
            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_AltM)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same add and modify flow as the item picker, for the consume material-center field. Rights
    ''' come from MaterialCenter_Add and MaterialCenter_Modify, and the name-to-code lookup passes
    ''' 11 instead of 6.
    ''' </summary>
    Private Sub txtDefaultConsumeMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultConsumeMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtDefaultConsumeMC.ListBox1.Items.Clear()
            txtDefaultConsumeMC.ListBox1.Items.Add(Master_F3)
            txtDefaultConsumeMC.ListBox1.SelectedIndex = 0
            txtDefaultConsumeMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtDefaultConsumeMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtDefaultConsumeMC.ListBox1.Items.Clear()
            txtDefaultConsumeMC.ListBox1.Items.Add(Master_AltM)
            txtDefaultConsumeMC.ListBox1.SelectedIndex = 0
            txtDefaultConsumeMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Identical to the consume handler except that it fills txtDefaultGenMC.
    ''' </summary>
    Private Sub txtDefaultGenMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultGenMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtDefaultGenMC.ListBox1.Items.Clear()
            txtDefaultGenMC.ListBox1.Items.Add(Master_F3)
            txtDefaultGenMC.ListBox1.SelectedIndex = 0
            txtDefaultGenMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtDefaultGenMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtDefaultGenMC.ListBox1.Items.Clear()
            txtDefaultGenMC.ListBox1.Items.Add(Master_AltM)
            txtDefaultGenMC.ListBox1.SelectedIndex = 0
            txtDefaultGenMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' While a KpGridW3 cell has focus, the selection is drawn silver over a transparent control
    ''' background.
    ''' </summary>
    Private Sub KpGridW3_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW3.Grid_CellGotFocus
        KpGridW3.BackColor = Color.Transparent
        KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    ''' <summary>
    ''' Only the selection colour is reset; the transparent back colour set on focus stays.
    ''' </summary>
    Private Sub KpGridW3_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW3.Grid_CellLostFocus
        KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
End Class
