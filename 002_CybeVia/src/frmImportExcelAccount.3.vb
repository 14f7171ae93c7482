' Drives the mapping grid and import button of the Excel import form. Each grid row pairs a master
' field name in column 0 with an Excel field in column 1; both are typed through the txtMaster and
' txtExcelFld pickers, which are laid over the current cell and write back on Enter. Whenever the
' grid loses focus, the manual parent-group and unit boxes are shown or hidden according to the
' import type in tempimportfilenum and the fields already mapped. Mapping an Opening_Balance_Type
' row records its Excel field in the shared OpnBalType and OpnBalType2 values. The import button
' checks the path, sheet, starting row and format name, then calls the import routine chosen by
' tempimportfilenum.
Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visibility is rebuilt from scratch on every focus loss: first a baseline per import type,
    ''' then the grid scan hides each box whose field is already mapped. Going by CmdImport_Click,
    ''' types 2, 6 and 7 are the item master and the two job card imports, so only they show the
    ''' unit boxes. The alternate and sub unit boxes also need the matching ConfInventoryVij switch.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        Dim i As Integer
        TxtParentGrp.Visible = True
        Label1.Visible = True

        If tempimportfilenum = 2 Or tempimportfilenum = 6 Or tempimportfilenum = 7 Then
            txtUnit.Visible = True
            If ConfInventoryVij.AltUnit = True Then
                txtAltUnit.Visible = True
                lblAltU.Visible = True
            End If
            If ConfInventoryVij.SubUnit = True Then
                txtSubUnit.Visible = True
                lblSubU.Visible = True
            End If
            Label8.Visible = True
            ' Type 7 starts with the account group picker hidden; it only reappears below when a
            ' Party_Name row is mapped.
            If tempimportfilenum = 7 Then
                AccParentGrp.Visible = False
                Label12.Visible = False
            End If
        ElseIf tempimportfilenum = 1 Or tempimportfilenum = 3 Or tempimportfilenum = 4 Then
            txtUnit.Visible = False
            txtAltUnit.Visible = False
            txtSubUnit.Visible = False
            Label8.Visible = False
            lblAltU.Visible = False
            lblSubU.Visible = False
        ElseIf tempimportfilenum = 5 Then
            TxtParentGrp.Visible = True
            Label1.Visible = True
            txtUnit.Visible = False
            txtAltUnit.Visible = False
            txtSubUnit.Visible = False
            Label8.Visible = False
            lblAltU.Visible = False
            lblSubU.Visible = False
        End If

        ' The scan stops at the first row whose master cell is empty, so mappings typed below a
        ' blank row never hide anything here.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If
            ' Each row is tested on its own, so a single mapped Group row hides both the parent
            ' group box and Label1. Alternate_Unit and Alt_Unit are treated as the same field.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Group" Then
                TxtParentGrp.Visible = False
            End If
            ' Location hides the parent group box only for type 5, the item parameter import per
            ' CmdImport_Click. For other types a Location row leaves the box visible.
            If tempimportfilenum = 5 And KpGridW1.Grid.Rows(i).Cells(0).Value = "Location" Then
                TxtParentGrp.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Main_Unit" Then
                txtUnit.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Alternate_Unit" Or KpGridW1.Grid.Rows(i).Cells(0).Value = "Alt_Unit" Then
                txtAltUnit.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Sub_Unit" Then
                txtSubUnit.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Group" Then
                Label1.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Main_Unit" Then
                Label8.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Alternate_Unit" Or KpGridW1.Grid.Rows(i).Cells(0).Value = "Alt_Unit" Then
                lblAltU.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Sub_Unit" Then
                lblSubU.Visible = False
            End If

            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Under_Group" Then
                TxtParentGrp.Visible = False
            End If

            ' For type 7 the outcome depends on row order. If Group is mapped in row 0 and
            ' Item_Name in row 3, the Group row hides TxtParentGrp, then the Item_Name row
            ' switches it to item groups and shows it again. With the order reversed it ends
            ' hidden.
            If tempimportfilenum = 7 Then
                If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item_Name" Then
                    TxtParentGrp.ListLoadType = ListLoadType.ItemGrp
                    Label1.Text = "Item Group"
                    Label1.Visible = True
                    TxtParentGrp.Visible = True
                End If
                If KpGridW1.Grid.Rows(i).Cells(0).Value = "Party_Name" Then
                    AccParentGrp.ListLoadType = ListLoadType.AccountGrp
                    Label12.Text = "Account Group"
                    Label12.Visible = True
                    AccParentGrp.Visible = True
                    ' The account group picker's list and text are both prefilled with the name
                    ' returned for master code 116, so a default is set whenever Party_Name is
                    ' mapped.
                    AccParentGrp.ListBox1.Text = C_MS.MasterCode2Name(116)
                    AccParentGrp.TextBox1.Text = C_MS.MasterCode2Name(116)
                End If
            End If
        Next i
        ' Together with CellGotFocus, this keeps the selection highlight silver only while the
        ' grid has focus, so the selected cell looks unselected while a picker is open.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Silver
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) open no picker. Any other character opens the picker for column 0
        ' or 1 over the current cell and seeds it with that character, so the first keystroke is
        ' not lost; other columns get nothing.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                txtMaster.TextBox1.Text = ""
                txtMaster.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid's own Left and Top plus
                ' fixed offsets are added to place the picker on the form over the cell. Its width
                ' matches the column.
                txtMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left + 20
                txtMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top + 130
                txtMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtMaster.Visible = True
                txtMaster.Focus()
                ' The caret goes after the single seeded character so further typing appends to
                ' it.
                txtMaster.TextBox1.Text = e.KeyChar
                txtMaster.TextBox1.SelectionStart = 1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                txtExcelFld.TextBox1.Text = ""
                txtExcelFld.TextBox1.SelectionStart = 1
                txtExcelFld.Left = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left + 20
                txtExcelFld.Top = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top + 130
                txtExcelFld.Width = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtExcelFld.Visible = True
                txtExcelFld.Focus()
                txtExcelFld.TextBox1.Text = e.KeyChar
                txtExcelFld.TextBox1.SelectionStart = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty column 0 or column 1 cell opens the matching picker with no text; Enter on
    ''' a filled cell moves on instead.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = 13 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value) = 0 Then
            txtMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left + 20
            txtMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top + 130
            txtMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' DoEvents lets the move and resize be processed before the picker is shown and
            ' focused.
            Application.DoEvents()
            txtMaster.Visible = True
            Application.DoEvents()
            txtMaster.Focus()
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            ' A space is queued to the focused picker, so it receives a keystroke as if the user
            ' had typed one after its text was cleared.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = 13 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(1).Value) = 0 Then
            txtExcelFld.Left = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left + 20
            txtExcelFld.Top = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top + 130
            txtExcelFld.Width = KpGridW1.Grid.GetCellDisplayRectangle((KpGridW1.Grid.CurrentCell.ColumnIndex), KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            txtExcelFld.Visible = True
            Application.DoEvents()
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        Else
            ' This check runs on every key that reaches this branch, so the flag follows the row's
            ' current Excel field even without editing.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value = "Opening_Balance_Type" Then
                OpnBalType = True
                OpnBalType2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(1).Value
            End If
            ' Enter walks the grid in reading order: column 0 goes to column 1 of the same row,
            ' and column 1 goes to column 0 of the next row. On the last row the cell stays put.
            If e.KeyCode = 13 Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub

    Private Sub txtMaster_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaster.Text_GotFocus
    End Sub

    ''' <summary>
    ''' Enter commits the list's current selection, not the typed text: it is copied into the text
    ''' box and then into column 0 of the current row.
    ''' </summary>
    Private Sub txtMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaster.Text_KeyDown
        If e.KeyCode = 13 Then
            txtMaster.TextBox1.Text = txtMaster.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtMaster.TextBox1.Text
            txtMaster.Visible = False
            txtMaster.ListBox1.Text = ""
            Application.DoEvents()
            ' The current cell was just set to column 0, so this test passes and focus lands on
            ' the Excel field cell of the same row, ready for its mapping.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This commits the same way as txtMaster but into column 1. The row's Opening_Balance_Type
    ''' state is refreshed right after, because the Excel field for that row may have changed.
    ''' </summary>
    Private Sub txtExcelFld_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExcelFld.Text_KeyDown
        If e.KeyCode = 13 Then
            txtExcelFld.TextBox1.Text = txtExcelFld.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = txtExcelFld.TextBox1.Text
            txtExcelFld.Visible = False
            txtExcelFld.ListBox1.Text = ""
            Application.DoEvents()
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value = "Opening_Balance_Type" Then
                OpnBalType = True
                OpnBalType2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(1).Value
            End If

            ' The current cell is column 1 here, so focus stays on the cell just filled rather
            ' than advancing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' FilterIndex is 1-based, so 2 preselects the .xlsx filter. If the dialog is cancelled,
    ''' FileName stays empty and the path box is cleared.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseFile.Click
        Dim dlg As New OpenFileDialog
        Dim FileName As String = ""
        dlg.Title = "Open File Dialog"
        dlg.InitialDirectory = "C:\"
        dlg.Filter = "All files (*.xls)|*.xls|All files (*.xlsx)|*.xlsx"
        dlg.FilterIndex = 2
        dlg.RestoreDirectory = True
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            FileName = dlg.FileName
        End If
        TxtPath.TextBox1.Text = FileName
        ' Focus moves to the starting row number box, which CmdImport_Click checks.
        KpTextBox1.Focus()
    End Sub

    ''' <summary>
    ''' For type 7 an Item_Name mapping is required before any other check. Without it the user sees
    ''' a message and is returned to the grid.
    ''' </summary>
    Private Sub CmdImport_Click(sender As Object, e As EventArgs) Handles CmdImport.Click
        Dim BlankItemName As Boolean
        If tempimportfilenum = 7 Then
            BlankItemName = True
            Dim I As Integer
            ' Rows are searched from the top down, and the search
            ' stops at the first empty master field.
            For I = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(I).Cells(0).Value = "Item_Name" Then
                    BlankItemName = False
                    Exit For
                End If
            Next I
            If BlankItemName = True Then
                ' YesNoClick is reset before the message form is shown.
                YesNoClick = 0
                My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
                My.Forms.frmMsgOk.lblMsg.Text = "Item Is Missing."
                My.Forms.frmMsgOk.ShowDialog(Me)
                ' Disposing the default frmMsgOk instance makes My.Forms build a fresh one on next
                ' use, so the text and image set for this message do not carry over.
                My.Forms.frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Checks run in order and only the first failure is reported: path, sheet name, starting
        ' row, then format name. Blank or whitespace-only text fails the Trim checks.
        If Len(Trim(TxtPath.TextBox1.Text)) = 0 Then
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            My.Forms.frmMsgOk.lblTitle.Text = "Warning !"
            My.Forms.frmMsgOk.lblMsg.Text = "Excel File Path is Blank."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        ElseIf Len(Trim(KpTextBox3.TextBox1.Text)) = 0 Then
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            My.Forms.frmMsgOk.lblTitle.Text = "Warning !"
            My.Forms.frmMsgOk.lblMsg.Text = "Sheet Name is Blank."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        ElseIf Val(KpTextBox1.TextBox1.Text) = 0 Then
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            My.Forms.frmMsgOk.lblTitle.Text = "Warning !"
            My.Forms.frmMsgOk.lblMsg.Text = "Starting Row No. Must Greater Than Zero."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        ElseIf Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            My.Forms.frmMsgOk.lblTitle.Text = "Warning !"
            My.Forms.frmMsgOk.lblMsg.Text = "Format Name is Blank."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        Else
            ' One routine runs for each value from 1 to 7. Any other value passes validation and
            ' imports nothing.
            If tempimportfilenum = 1 Then ImportAccountMaster()
            If tempimportfilenum = 2 Then ImportItemMasterMaster()
            If tempimportfilenum = 3 Then ImportAccountGrpMaster()
            If tempimportfilenum = 4 Then ImportItemGrpMasterMaster()
            If tempimportfilenum = 5 Then ImportItemParameterMaster()
            If tempimportfilenum = 6 Then ImportOpenJobCardVch()
            If tempimportfilenum = 7 Then ImportOpenJobCardVchRef()
        End If
    End Sub

End Class
