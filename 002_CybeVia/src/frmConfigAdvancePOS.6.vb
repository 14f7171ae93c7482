' Handles keyboard-driven editing on a voucher configuration form. It covers narration options
' that show or hide dependent fields, a three-column grid edited through floating pick-list
' controls, buttons that move between tabs, and F3/Alt+C and Alt+M/Ctrl+M shortcuts that open
' master add or modify dialogs. Grid editing runs as a cycle: typing, or pressing Enter in an
' empty cell, places a picker over the cell and focuses it. The picker's own Enter handler then
' writes the chosen list text back and moves the grid on. After each dialog closes, the handlers
' read Master_F3 or Master_AltM, apply any non-empty value to the field, then clear it.
Imports System.Windows.Forms.DataGridView
Imports System.Data.SqlClient

Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only an exact uppercase "Y" shows the narration field and the second narration option; any
    ''' other text, including "y" or an empty string, hides all four controls.
    ''' </summary>
    Private Sub txtNarrYesNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrYesNo.Text_Change
        If txtNarrYesNo.TextBox1.Text = "Y" Then
            txtNarrFld.Visible = True
            Label15.Visible = True
            txtNarrYesNo2.Visible = True
            ' For these two parent voucher types the second narration option is hidden again right
            ' after being shown, and txtNarrFld2 is forced hidden as well.
            If TempParentText = "Production Voucher" Or TempParentText = "Stock Journal" Then
                Label15.Visible = False
                txtNarrYesNo2.Visible = False
                txtNarrFld2.Visible = False
            End If
        Else
            txtNarrFld.Visible = False
            txtNarrFld2.Visible = False
            Label15.Visible = False
            txtNarrYesNo2.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' The selection is silver only while a grid cell has focus; when focus leaves, it turns white,
    ''' so the selected cell no longer stands out.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Closes the column-0 picker opened by the grid handlers; F2 is ignored here.
    ''' </summary>
    Private Sub txtDefault_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefault.Text_KeyDown
        If e.KeyCode = Keys.F2 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtDefault.Visible = False
            ' Only column 0 takes the picker's list selection; the cursor moves to column 1 of the
            ' same row whichever column was current.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                txtDefault.TextBox1.Text = txtDefault.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = txtDefault.TextBox1.Text
            End If
            ' Marking the key handled and suppressed keeps this Enter from being processed further
            ' as a keystroke in the picker.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Focus()
            txtDefault.Visible = False
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column-2 counterpart of the handler above. After writing the value it moves to column 0 of
    ''' the next row, so Enter on the last column starts a new line.
    ''' </summary>
    Private Sub txtDefault2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefault2.Text_KeyDown
        If e.KeyCode = Keys.F2 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtDefault2.Visible = False
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                txtDefault2.TextBox1.Text = txtDefault2.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = txtDefault2.TextBox1.Text
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
            txtDefault2.Visible = False
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The chosen text is converted to a code and back to a name with the same type argument (9) as
    ''' the bill-sundry modify lookup, and the resulting name is stored in column 1 before moving to
    ''' column 2.
    ''' </summary>
    Private Sub txtBSundry_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSundry.Text_KeyDown
        If e.KeyCode = Keys.F2 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtBSundry.Visible = False
            txtBSundry.TextBox1.Text = txtBSundry.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtBSundry.TextBox1.Text, 9, 0))
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Focus()
            ' Pending messages are processed between giving the grid focus and hiding the picker a
            ' second time.
            Application.DoEvents()
            txtBSundry.Visible = False
            Application.DoEvents()
        End If
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)
    End Sub
    ''' <summary>
    ''' With exactly two tabs, the button first advances from tab 0 to tab 1 and saves on a later
    ''' press. With any other tab count it always selects tab 2; for example, with three tabs it
    ''' jumps to tab 2 from any tab.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TabControl1.TabCount = 2 Then
            If TabControl1.SelectedIndex < 1 Then
                TabControl1.SelectTab(1)
            Else
                cmdSave_Click(sender, e)
            End If
        Else
            TabControl1.SelectTab(2)
        End If
    End Sub
    ''' <summary>
    ''' Saves directly, whatever tab is showing.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        cmdSave_Click(sender, e)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(1)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Central key handler for the grid: Escape is ignored, then it checks for master shortcuts,
    ''' then for Enter on an empty cell in columns 0 to 2, and finally falls through to generic
    ''' Enter navigation.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        ' And binds tighter than Or, so this reads as column 1 and (F3, or C with Alt held).
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.BillSundry_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog is shown, so an empty value afterwards means
            ' there is nothing to put in the cell.
            frmBSundry2.Master_F3New = True
            Master_F3 = ""
            frmBSundry2.KpBackScreen1.lblTitle.Text = "BillSundry " & " Master - Add"
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The picker's list is replaced by the single returned name so that the picker and the
            ' cell agree.
            txtBSundry.ListBox1.Items.Clear()
            txtBSundry.ListBox1.Items.Add(Master_F3)
            txtBSundry.ListBox1.SelectedIndex = 0
            txtBSundry.TextBox1.Text = Master_F3
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And ((e.Alt And e.KeyCode = Keys.M) Or e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.BillSundry_Modify = False Then
                Exit Sub
            End If
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify" & " BillSundry " & "Master"
            ' The current cell's text is turned into a code with the bill-sundry type argument 9
            ' and passed to the dialog as the record to modify.
            frmBSundry2.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 9, 0)
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtBSundry.ListBox1.Items.Clear()
            txtBSundry.ListBox1.Items.Add(Master_AltM)
            txtBSundry.ListBox1.SelectedIndex = 0
            txtBSundry.TextBox1.Text = Master_AltM
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""
        End If
        ' Len of an empty or Nothing cell value is 0, so both count as empty and open the column-0
        ' picker instead of moving on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            txtDefault.TextBox1.Text = ""
            txtDefault.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so adding the grid's Left and Top places
            ' the picker exactly over the cell.
            txtDefault.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDefault.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDefault.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDefault.Visible = True
            txtDefault.Focus()
            txtDefault.TextBox1.Text = ""
            txtDefault.TextBox1.SelectionStart = 1
            ' A space keystroke is sent to the picker, which now has focus. Exit Sub stops the
            ' generic Enter navigation below from also moving the cursor.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Same overlay sequence for an empty column-1 cell, using the bill-sundry picker.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            txtBSundry.TextBox1.Text = ""
            txtBSundry.TextBox1.SelectionStart = 1
            txtBSundry.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBSundry.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBSundry.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBSundry.Visible = True
            txtBSundry.Focus()
            txtBSundry.TextBox1.Text = ""
            txtBSundry.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Same overlay sequence for an empty column-2 cell, using the second default picker.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
            txtDefault2.TextBox1.Text = ""
            txtDefault2.TextBox1.SelectionStart = 1
            txtDefault2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDefault2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDefault2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDefault2.Visible = True
            txtDefault2.Focus()
            txtDefault2.TextBox1.Text = ""
            txtDefault2.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Enter on a filled cell moves right to the next visible cell, or to column 0 of the next
        ' row when none is found.
        If e.KeyCode = Keys.Enter Then
            Dim TmpColumn, TmpColumn2 As Integer
            Dim I As Integer
            TmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            TmpColumn2 = TmpColumn
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    TmpColumn = I
                    Exit For
                End If
            Next
            ' And binds tighter than Or, so this reads ((current <> TmpColumn) And (current <>
            ' 75)) Or TmpColumn > 75. For example, from column 3 with column 4 hidden and column 5
            ' visible, TmpColumn is 5 and the cursor moves to cell 5. From the last visible
            ' column, TmpColumn equals the current column, so the next row is chosen.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TmpColumn > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                Exit Sub
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing a character in columns 0, 1 or 2 opens that column's picker seeded with the typed
    ''' character. The caret is placed after it (SelectionStart 1) so further typing appends. Other
    ''' columns are left to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = Keys.Tab Then Exit Sub ' 9 = tab
        ' Keys.Enter has the value 13, the carriage-return character Enter produces in KeyPress,
        ' so Enter is left to the RowColEnter handler.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then Exit Sub ' 9 = tab

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtDefault.TextBox1.Text = ""
            txtDefault.TextBox1.SelectionStart = 1
            txtDefault.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDefault.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDefault.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDefault.Visible = True
            txtDefault.Focus()
            txtDefault.TextBox1.Text = e.KeyChar
            txtDefault.TextBox1.SelectionStart = 1
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtBSundry.TextBox1.Text = ""
            txtBSundry.TextBox1.SelectionStart = 1
            txtBSundry.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBSundry.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBSundry.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBSundry.Visible = True
            txtBSundry.Focus()
            txtBSundry.TextBox1.Text = e.KeyChar
            txtBSundry.TextBox1.SelectionStart = 1
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            txtDefault2.TextBox1.Text = ""
            txtDefault2.TextBox1.SelectionStart = 1
            txtDefault2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDefault2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDefault2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDefault2.Visible = True
            txtDefault2.Focus()
            txtDefault2.TextBox1.Text = e.KeyChar
            txtDefault2.TextBox1.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Only an exact "Y" shows the second narration field; any other value hides it.
    ''' </summary>
    Private Sub txtNarrYesNo2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrYesNo2.Text_Change
        If txtNarrYesNo2.TextBox1.Text = "Y" Then
            txtNarrFld2.Visible = True
        Else
            txtNarrFld2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The form's stored item-column options and the series code are copied into the grid-setting
    ''' dialog before ShowDialog, so they are already set when the dialog runs.
    ''' </summary>
    Private Sub cmdSetGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetGrid.Click
        frmConfigGridSetting4.tmpItemDisc = tmpDiscount
        frmConfigGridSetting4.tmpItemMarkup = tmpMarkup
        frmConfigGridSetting4.tmpItemDis_Acc = tmpSpcItemDis
        frmConfigGridSetting4.tmpItemMark_Acc = tmpSpcItemMark
        frmConfigGridSetting4.tmpItemDescrption = tmpItemDesc
        frmConfigGridSetting4.tmpItemNotionalField = tmpNotionalFld
        frmConfigGridSetting4.tmpItemMRP = tmpInputMRP
        frmConfigGridSetting4.tmpItemAddFld = tmpAddFld
        frmConfigGridSetting4.tmpItemGroup = tmpShowItmGrp

        frmConfigGridSetting4.KpBackScreen1.lblTitle.Text = "Voucher Grid Setting"
        frmConfigGridSetting4.tmpSeriesCode = ModSeriesCode
        frmConfigGridSetting4.ShowDialog(Me)
        frmConfigGridSetting4.Dispose()
    End Sub

    ''' <summary>
    ''' Material-centre default field: the same add/modify shortcuts as the grid, but not tied to
    ''' any column. Each branch is gated by its own permission flag.
    ''' </summary>
    Private Sub txtMCDef_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMCDef.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre" & " Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtMCDef.ListBox1.Items.Clear()
            txtMCDef.ListBox1.Items.Add(Master_F3)
            txtMCDef.ListBox1.SelectedIndex = 0
            txtMCDef.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' This reads as (Alt and M) or (Control and M), because And binds tighter than Or.
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify" & " Material Centre " & "Master"
            ' The code for the record to modify comes from the field's current text with type
            ' argument 11.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMCDef.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtMCDef.ListBox1.Items.Clear()
            txtMCDef.ListBox1.Items.Add(Master_AltM)
            txtMCDef.ListBox1.SelectedIndex = 0
            txtMCDef.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Default party field: the account add/modify shortcuts follow the same pattern, with their
    ''' own permission flags.
    ''' </summary>
    Private Sub txtPartyDef_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyDef.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account" & "  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPartyDef.ListBox1.Items.Clear()
            txtPartyDef.ListBox1.Items.Add(Master_F3)
            txtPartyDef.ListBox1.SelectedIndex = 0
            txtPartyDef.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account lookup uses type argument 2 on the field's current text.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPartyDef.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPartyDef.ListBox1.Items.Clear()
            txtPartyDef.ListBox1.Items.Add(Master_AltM)
            txtPartyDef.ListBox1.SelectedIndex = 0
            txtPartyDef.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If


    End Sub

    ''' <summary>
    ''' Default sale-type field: the shared sale-type dialog is set to "SaleType" mode before both
    ''' the add and the modify paths.
    ''' </summary>
    Private Sub txtSaleTypeDef_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleTypeDef.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If ConfUserControl.MasterDetails.SaleType_Add = False Then
                Exit Sub
            End If
            frmSaleType2.Master_F3New = True
            Master_F3 = ""
            frmSaleType2.KpBackScreen1.lblTitle.Text = "Sale Type " & " Master - Add"
            frmSaleType2.tmpSTPTType_Load = "SaleType"
            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSaleTypeDef.ListBox1.Items.Clear()
            txtSaleTypeDef.ListBox1.Items.Add(Master_F3)
            txtSaleTypeDef.ListBox1.SelectedIndex = 0
            txtSaleTypeDef.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.SaleType_Modify = False Then
                Exit Sub
            End If
            frmSaleType2.tmpSTPTType_Load = "SaleType"
            frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
            ' The code for the record to modify comes from the field's text with type argument 13.
            frmSaleType2.ModMasterCode = C_MS.MasterName2Code(txtSaleTypeDef.TextBox1.Text, 13, 0)
            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSaleTypeDef.ListBox1.Items.Clear()
            txtSaleTypeDef.ListBox1.Items.Add(Master_AltM)
            txtSaleTypeDef.ListBox1.SelectedIndex = 0
            txtSaleTypeDef.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
