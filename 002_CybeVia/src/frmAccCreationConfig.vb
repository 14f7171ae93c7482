''' <summary>
''' Edits how new account or contact masters are created: which master type is made, its group,
''' which field is the key, how many extra fields it has, and the name, alias and print-name
''' formulas. The extra fields live in a three-column grid (caption, nature, map with). Its row
''' count follows txtNoOtherFld. Its cells are filled through overlay editors (txtDescription,
''' ListType, ListMapWith), which KpGridW1_RowColEnter and KpGridW1_RowColKeyPress open over the
''' current cell and which write back on Enter. Choices in the master type, key and map-with
''' controls show or hide the formula and alias inputs. cmdSave_Click copies every setting into two
''' configuration structures, passes the grid to MasterStuctures.SaveVchAccCreationMaster_fld and
''' closes the form.
''' </summary>
Public Class frmAccCreationConfig
    ''' <summary>
    ''' Public so it can be set from outside the form; cmdSave_Click copies it into MasterCode of
    ''' both structures and into the Code of the record it saves.
    ''' </summary>
    Public ModSeriesCode As Long
    Public DescAddFld As Integer
    Public SeparateBillingEnable As Boolean
    ''' <summary>
    ''' Rebuilt from the whole grid after every overlay edit, with CharSize fixed at 50;
    ''' cmdSave_Click does not read it.
    ''' </summary>
    Dim tmpGridInfo As udtMConfigAccCreation
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    ''' <summary>
    ''' Holds the master type text as it was when txtMasterCreated got focus, so
    ''' txtMasterCreated_Validated can tell whether the user changed it.
    ''' </summary>
    Dim tmpLastAccSetting As String

    Public Sub New()
        InitializeComponent()
        ' Load and the field-count change are wired here by hand rather than through Handles; the
        ' field-count handler is what sizes the grid.
        AddHandler Load, AddressOf frmAccCreationConfig_Load
        AddHandler txtNoOtherFld.Text_Change, AddressOf txtNoOtherFld_Text_Change
    End Sub

    Private Sub frmAccCreationConfig_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub
    Private Sub frmAccCreationConfig_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keys are ignored while the form is disabled or fully transparent;
        ' frmAccCreationConfig_Shown is what sets Opacity to 1.
        If Enabled = False Or Me.Opacity = 0 Then Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' And binds tighter than Or, so this matches Ctrl+S or Alt+S; both, like F2, save through
        ' the same handler as the button, passing the KeyEventArgs on as plain EventArgs.
        If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Then e.Handled = True : cmdSave_Click(sender, e)
        If e.KeyCode = Keys.F2 Then e.Handled = True : cmdSave_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Closes without saving, the same as Escape.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every value is written twice, to udtMConfigAccCreationFld and to
    ''' ConfVoucherSeries.udtMConfigAccCreationFld; a new setting must be added to both blocks or
    ''' the two copies drift apart.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' SelectedIndex is -1 when no item is selected, so -1 is stored in that case.
        udtMConfigAccCreationFld.MasterCreated = Val(txtMasterCreated.ListBox1.SelectedIndex)
        ConfVoucherSeries.udtMConfigAccCreationFld.MasterCreated = Val(txtMasterCreated.ListBox1.SelectedIndex)

        ' The group name is turned into a code with lookup kind 1 for accounts and 110 for every
        ' other master type.
        If txtMasterCreated.TextBox1.Text = "Account" Then
            udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 1)
            ConfVoucherSeries.udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 1)
        Else
            If GlobalConstant.ConfAcctVij.EnableMultiContacts = False And txtMasterCreated.TextBox1.Text = "Account" Then
                udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 1)
                ConfVoucherSeries.udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 1)
            Else
                udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 110)
                ConfVoucherSeries.udtMConfigAccCreationFld.MasterGroup = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 110)
            End If
        End If
        udtMConfigAccCreationFld.KeyField = Val(txtListSpecifyKey.ListBox1.SelectedIndex)
        ' Val reads the leading number, so "3abc" gives 3 and an empty box gives 0.
        udtMConfigAccCreationFld.NumberOtherFields = Val(txtNoOtherFld.TextBox1.Text)
        udtMConfigAccCreationFld.Seprater = txtSeparator.TextBox1.Text
        ' Replace is case-sensitive here, so only capital L and K are swapped for Chr(136) and
        ' Chr(135), and every "+" becomes "g"; "L+K", for example, is stored as Chr(136) & "g" &
        ' Chr(135).
        udtMConfigAccCreationFld.FormulaString = Replace(Replace(Replace(txtFormula.TextBox1.Text, "L", Chr(136)), "K", Chr(135)), "+", "g")
        udtMConfigAccCreationFld.FormCreation = txtCreationForm.ListBox1.SelectedIndex
        udtMConfigAccCreationFld.AliasFormulaString = txtCreateAlias.TextBox1.Text
        udtMConfigAccCreationFld.PrintFormulaString = txtCreatePrintName.TextBox1.Text
        udtMConfigAccCreationFld.MasterCode = ModSeriesCode
        ' The Y/N text of the two yes/no boxes is stored as Booleans through
        ' MasterYesNo2TrueFalse.
        udtMConfigAccCreationFld.EnableSettlementInfo = MasterYesNo2TrueFalse(txtEnableAccSettle.TextBox1.Text)
        udtMConfigAccCreationFld.EnableCopyAliasMob = MasterYesNo2TrueFalse(txtCopyAliasMob.TextBox1.Text)

        ConfVoucherSeries.udtMConfigAccCreationFld.KeyField = Val(txtListSpecifyKey.ListBox1.SelectedIndex)
        ConfVoucherSeries.udtMConfigAccCreationFld.NumberOtherFields = Val(txtNoOtherFld.TextBox1.Text)
        ConfVoucherSeries.udtMConfigAccCreationFld.Seprater = txtSeparator.TextBox1.Text
        ConfVoucherSeries.udtMConfigAccCreationFld.FormulaString = Replace(Replace(Replace(txtFormula.TextBox1.Text, "L", Chr(136)), "K", Chr(135)), "+", "g")
        ConfVoucherSeries.udtMConfigAccCreationFld.FormCreation = txtCreationForm.ListBox1.SelectedIndex
        ConfVoucherSeries.udtMConfigAccCreationFld.AliasFormulaString = txtCreateAlias.TextBox1.Text
        ConfVoucherSeries.udtMConfigAccCreationFld.PrintFormulaString = txtCreatePrintName.TextBox1.Text
        ConfVoucherSeries.udtMConfigAccCreationFld.MasterCode = ModSeriesCode
        ConfVoucherSeries.udtMConfigAccCreationFld.EnableSettlementInfo = MasterYesNo2TrueFalse(txtEnableAccSettle.TextBox1.Text)
        ConfVoucherSeries.udtMConfigAccCreationFld.EnableCopyAliasMob = MasterYesNo2TrueFalse(txtCopyAliasMob.TextBox1.Text)

        ' Only the ConfVoucherSeries copy is normalised to an empty string; in VB a String
        ' compares equal to Nothing when empty, so this also rewrites "" as "".
        If ConfVoucherSeries.udtMConfigAccCreationFld.FormulaString = Nothing Then ConfVoucherSeries.udtMConfigAccCreationFld.FormulaString = ""
        Dim i As Integer
        ' Each pass grows the arrays to upper bound i + 1, so one spare element always trails the
        ' rows: with 3 rows the bounds end at 0..3. With 0 rows the loop does not run and both
        ' arrays keep their old contents.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            ReDim Preserve udtMConfigAccCreationFld.AccCreationFields(i + 1)
            udtMConfigAccCreationFld.AccCreationFields(i).SrNo = i + 1
            udtMConfigAccCreationFld.AccCreationFields(i).Caption = KpGridW1.Grid.Rows(i).Cells(0).Value
            udtMConfigAccCreationFld.AccCreationFields(i).NatureValue = KpGridW1.Grid.Rows(i).Cells(1).Value
            udtMConfigAccCreationFld.AccCreationFields(i).MapWith = KpGridW1.Grid.Rows(i).Cells(2).Value
            ' Only rows whose nature is "List" get a MasterType, 1100 plus the zero-based row, so
            ' the third row gets 1102; on other rows the value the element already held is left as
            ' it is.
            If udtMConfigAccCreationFld.AccCreationFields(i).NatureValue = "List" Then
                udtMConfigAccCreationFld.AccCreationFields(i).MasterType = 1100 + i
            End If

            ReDim Preserve ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i + 1)
            ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).SrNo = i + 1
            ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).Caption = KpGridW1.Grid.Rows(i).Cells(0).Value
            ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).NatureValue = KpGridW1.Grid.Rows(i).Cells(1).Value
            ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = KpGridW1.Grid.Rows(i).Cells(2).Value
            If ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).NatureValue = "List" Then
                ConfVoucherSeries.udtMConfigAccCreationFld.AccCreationFields(i).MasterType = 1100 + i
            End If

        Next
        ' The record that is actually saved is built from the first structure only, after both
        ' copies have been filled.
        Dim tmpUDT As MasterDetails
        tmpUDT.Code = ModSeriesCode
        ' After the For loop i equals RowCount, so this makes RowCount + 1 elements; with 3 rows
        ' there are 4, and the last stays at its defaults.
        ReDim tmpUDT.AccCreFlds(i)
        For ii As Integer = 0 To KpGridW1.Grid.RowCount - 1
            tmpUDT.AccCreFlds(ii).SrNo = udtMConfigAccCreationFld.AccCreationFields(ii).SrNo
            tmpUDT.AccCreFlds(ii).Caption = udtMConfigAccCreationFld.AccCreationFields(ii).Caption
            tmpUDT.AccCreFlds(ii).NatureValue = udtMConfigAccCreationFld.AccCreationFields(ii).NatureValue
            ' The saved CharSize field carries the MasterType worked out above: 1100 plus the row
            ' for "List" rows, whatever was already there otherwise.
            tmpUDT.AccCreFlds(ii).CharSize = udtMConfigAccCreationFld.AccCreationFields(ii).MasterType
            tmpUDT.AccCreFlds(ii).MapWith = udtMConfigAccCreationFld.AccCreationFields(ii).MapWith
        Next
        MasterStuctures.SaveVchAccCreationMaster_fld(tmpUDT)
        Me.Close()
    End Sub
    ' The number of other fields sets the grid's rows (caption, nature, map with), each headed by its line number.
    Private Sub txtNoOtherFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Makes sure the three columns exist the first time before rows are added.
        If KpGridW1.Grid.ColumnCount = 0 Then KpGridW1.Grid.ColumnCount = 3
        ' Math.Max turns negative counts into 0. CInt rounds, to even on ties, so "4.7" gives 5
        ' rows and "2.5" gives 2. Lowering the count drops rows from the end.
        KpGridW1.Grid.RowCount = Math.Max(0, CInt(Val(txtNoOtherFld.TextBox1.Text)))
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub
    Private Sub txtNoOtherFld_Load(sender As Object, e As EventArgs) Handles txtNoOtherFld.Load

    End Sub
    ''' <summary>
    ''' Each Text_GotFocus handler raises its control above the others so it is not hidden by the
    ''' grid or by neighbouring controls it overlaps.
    ''' </summary>
    Private Sub ListType_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListType.Text_GotFocus
        ListType.BringToFront()
    End Sub

    ''' <summary>
    ''' Enter writes the list choice into the Nature column (index 1) of the current row, hides the
    ''' list and gives focus back to the grid.
    ''' </summary>
    Private Sub ListType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            e.Handled = True
            e.SuppressKeyPress = True
            ListType.TextBox1.Text = ListType.ListBox1.Text
            ' The current cell is set to column 1 first, so the value lands in the Nature cell
            ' even if the grid's current cell moved while the list had focus.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = ListType.TextBox1.Text
            ListType.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets the hide and the focus change finish before navigation runs. Because
            ' the cell is now filled, KpGridW1_RowColEnter skips reopening the list and moves on
            ' to the next visible column or row.
            Application.DoEvents()
            KpGridW1_RowColEnter(sender, e)
            ' tmpGridInfo is rebuilt from every row, not only the edited one, and keeps the same
            ' trailing spare element as the save loop.
            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ReDim Preserve tmpGridInfo.AccCreationFields(i + 1)
                tmpGridInfo.AccCreationFields(i).SrNo = i + 1
                tmpGridInfo.AccCreationFields(i).Caption = KpGridW1.Grid.Rows(i).Cells(0).Value
                tmpGridInfo.AccCreationFields(i).NatureValue = KpGridW1.Grid.Rows(i).Cells(1).Value
                tmpGridInfo.AccCreationFields(i).CharSize = 50
                tmpGridInfo.AccCreationFields(i).MapWith = KpGridW1.Grid.Rows(i).Cells(2).Value
            Next
        End If
    End Sub
    Private Sub ListMapWith_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMapWith.Text_GotFocus
        ListMapWith.BringToFront()
    End Sub
    ''' <summary>
    ''' Works like ListType_Text_KeyDown but for the Map With column (index 2). After the write it
    ''' also works out again which formula and alias inputs are shown.
    ''' </summary>
    Private Sub ListMapWith_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMapWith.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            ListMapWith.TextBox1.Text = ListMapWith.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = ListMapWith.TextBox1.Text
            ListMapWith.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            KpGridW1_RowColEnter(sender, e)

            ' Everything is made visible first, then hidden by the loop below, so the loop alone
            ' decides the final state. With zero rows the loop does not run and all of these stay
            ' visible, even for a Name or Alias key.
            Label8.Visible = True
            txtFormula.Visible = True
            Label5.Visible = True
            txtCreateAlias.Visible = True
            Label11.Visible = True
            txtSeparator.Visible = True
            Label15.Visible = True
            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ' Any row mapped to "Master Name", or a key of Party Name or Contact Name, hides
                ' the name formula and separator and clears the formula. The key test does not
                ' depend on the row, so one row is enough for it to apply.
                If KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Name" Or txtListSpecifyKey.TextBox1.Text = "Party Name" Or txtListSpecifyKey.TextBox1.Text = "Contact Name" Then
                    Label8.Visible = False
                    txtFormula.Visible = False
                    Label5.Visible = False
                    txtSeparator.Visible = False
                    Label15.Visible = False
                    txtFormula.TextBox1.Text = ""
                End If
                ' Likewise, any row mapped to "Master Alias", or an Alias key, hides the alias
                ' formula and fills it with "Not Required".
                If KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Alias" Or txtListSpecifyKey.TextBox1.Text = "Party Alias" Or txtListSpecifyKey.TextBox1.Text = "Contact Alias" Then
                    txtCreateAlias.Visible = False
                    Label11.Visible = False
                    txtCreateAlias.TextBox1.Text = "Not Required"
                End If
            Next


            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ReDim Preserve tmpGridInfo.AccCreationFields(i + 1)
                tmpGridInfo.AccCreationFields(i).SrNo = i + 1
                tmpGridInfo.AccCreationFields(i).Caption = KpGridW1.Grid.Rows(i).Cells(0).Value
                tmpGridInfo.AccCreationFields(i).NatureValue = KpGridW1.Grid.Rows(i).Cells(1).Value
                tmpGridInfo.AccCreationFields(i).CharSize = 50
                tmpGridInfo.AccCreationFields(i).MapWith = KpGridW1.Grid.Rows(i).Cells(2).Value
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fired on Enter in a grid cell. Backspace is ignored, and nothing happens while an overlay
    ''' editor is open, so the handler never opens a second editor or re-enters itself.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Back Then Exit Sub
        If txtDescription.Visible = True Or ListMapWith.Visible = True Or ListType.Visible = True Then Exit Sub

        ' Enter on an empty Caption cell opens txtDescription over that cell instead of moving on.
        ' Its place is the cell's display rectangle shifted by the grid's Left and Top, so it
        ' assumes the editor and the grid share the same parent coordinates.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            txtDescription.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            txtDescription.Focus()

            txtDescription.TextBox1.Text = ""
            ' The editor is emptied, then a space keystroke is queued to it with SendKeys. The
            ' shared EnterKey_NotValid flag is set True here and False on the type-to-edit path in
            ' KpGridW1_RowColKeyPress.
            txtDescription.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ' The same pattern opens the ListType list for an empty Nature cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListType.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListType.Focus()

            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ' The same pattern opens the ListMapWith list for an empty Map With cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
            ListMapWith.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMapWith.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMapWith.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListMapWith.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListMapWith.Focus()

            ListMapWith.TextBox1.Text = ""
            ListMapWith.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Searches right of the current column for the first visible cell. Reaching ColumnCount
        ' means none was found, and grdClm falls back to the current column. With 3 columns: from
        ' column 0, if column 1 is visible, grdClm = 1; from column 2 the Else keeps grdClm = 2.
        Dim grdClm As Integer
        If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
            For grdClm = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount
                If grdClm = KpGridW1.Grid.ColumnCount Then grdClm = KpGridW1.Grid.CurrentCell.ColumnIndex : Exit For
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(grdClm).Visible = True Then Exit For
            Next
        Else
            grdClm = KpGridW1.Grid.CurrentCell.ColumnIndex
        End If

        ' If another column was found, focus moves there; a current column index of 36 is treated
        ' as the end of the row as well. At the end of the last row focus leaves the grid for
        ' txtCreationForm; otherwise it goes to the first cell of the next row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> grdClm And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(grdClm)
        ElseIf KpGridW1.Grid.CurrentRow.Index + 1 = KpGridW1.Grid.RowCount Then
            txtCreationForm.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

        End If
    End Sub
    ''' <summary>
    ''' Typing a character (Backspace, code 8, excluded) opens the editor for the current column,
    ''' whether or not the cell is empty. The typed character becomes the editor's starting text,
    ''' with the caret after it. Columns past index 2 open nothing.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 8 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            EnterKey_NotValid = False
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1
            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListType.Visible = True
            ListType.Focus()
            ListType.TextBox1.Text = e.KeyChar
            ListType.TextBox1.SelectionStart = 1
            EnterKey_NotValid = False
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            ListMapWith.TextBox1.Text = ""
            ListMapWith.TextBox1.SelectionStart = 1
            ListMapWith.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMapWith.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMapWith.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMapWith.Visible = True
            ListMapWith.Focus()
            ListMapWith.TextBox1.Text = e.KeyChar
            ListMapWith.TextBox1.SelectionStart = 1
            EnterKey_NotValid = False
        Else


        End If
    End Sub

    Private Sub txtDescription_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_GotFocus
        txtDescription.BringToFront()
    End Sub
    ''' <summary>
    ''' Enter writes the caption into column 0 and hides the editor. Unlike the two list editors it
    ''' does not call KpGridW1_RowColEnter, so the current cell stays on the caption until the user
    ''' presses Enter again on the grid.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ReDim Preserve tmpGridInfo.AccCreationFields(i + 1)
                tmpGridInfo.AccCreationFields(i).SrNo = i + 1
                tmpGridInfo.AccCreationFields(i).Caption = KpGridW1.Grid.Rows(i).Cells(0).Value
                tmpGridInfo.AccCreationFields(i).NatureValue = KpGridW1.Grid.Rows(i).Cells(1).Value
                tmpGridInfo.AccCreationFields(i).CharSize = 50
                tmpGridInfo.AccCreationFields(i).MapWith = KpGridW1.Grid.Rows(i).Cells(2).Value
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets the grid height from the box's numeric text; an empty or non-numeric box gives Val 0
    ''' and so a height of 0.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        KpGridW1.Grid.Height = Val(TextBox1.Text)
    End Sub
    Private Sub txtMasterGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMasterGrp.Text_GotFocus
        txtMasterGrp.BringToFront()
    End Sub
    Private Sub txtMasterGrp_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMasterGrp.Text_KeyDown
        ' F3, or Alt+C (And binds before Or), opens the account group master in add mode, but only
        ' when AccountGroup_Add allows it. After the dialog a non-empty Master_F3 is taken as the
        ' new group's name and becomes the only list item and the current text.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then 'call master screen here , when it is not active
            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then Exit Sub
            frmAccGrp.Master_F3New = True
            Master_F3 = ""

            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtMasterGrp.ListBox1.Items.Clear()
            txtMasterGrp.ListBox1.Items.Add(Master_F3)
            txtMasterGrp.ListBox1.SelectedIndex = 0
            txtMasterGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' Alt+M or Ctrl+M opens the current group for modification, when AccountGroup_Modify
        ' allows it, looked up by name with kind 2. A non-empty Master_AltM afterwards replaces
        ' the list and the text the same way.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then 'call master screen here , when it is not active
            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then Exit Sub
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            Master_AltM = "" : frmAccGrp.ModMasterCode = C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 2)
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()

            If Master_AltM = "" Then Exit Sub
            txtMasterGrp.ListBox1.Items.Clear()
            txtMasterGrp.ListBox1.Items.Add(Master_AltM)
            txtMasterGrp.ListBox1.SelectedIndex = 0
            txtMasterGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' An empty text is ignored. "Account" loads the account groups, defaults the group to
    ''' MasterCode2Name(116) and offers Party keys. Any other value loads contact groups, defaults
    ''' to MasterCode2Name(1380) and offers Contact keys. The Name key is always preselected, and
    ''' the captions are reworded to match.
    ''' </summary>
    Private Sub txtMasterCreated_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMasterCreated.Text_Change
        If txtMasterCreated.TextBox1.Text = "" Then Exit Sub
        If txtMasterCreated.TextBox1.Text = "Account" Then
            txtMasterGrp.ListLoadType = ListLoadType.AccountSalePurGrp
            txtMasterGrp.TextBox1.Text = C_MS.MasterCode2Name(116)
            txtListSpecifyKey.ListBox1.Items.Clear()
            txtListSpecifyKey.ListBox1.Items.Add("Party Name")
            txtListSpecifyKey.ListBox1.Items.Add("Party Alias")
            txtListSpecifyKey.TextBox1.Text = "Party Name"
            txtListSpecifyKey.ListBox1.Text = "Party Name"
            Label13.Text = "Show Account Creation Form at "
            Label8.Text = "Account Name to be created By"
            Label14.Text = "Copy Party Details to Separate Billing Details"
        Else
            txtMasterGrp.ListLoadType = ListLoadType.ContactGrp
            txtMasterGrp.TextBox1.Text = C_MS.MasterCode2Name(1380)
            txtListSpecifyKey.ListBox1.Items.Clear()
            txtListSpecifyKey.ListBox1.Items.Add("Contact Name")
            txtListSpecifyKey.ListBox1.Items.Add("Contact Alias")
            txtListSpecifyKey.TextBox1.Text = "Contact Name"
            txtListSpecifyKey.ListBox1.Text = "Contact Name"
            Label13.Text = "Show Contact Creation Form at "
            Label8.Text = "Contact Name to be created By"
            Label14.Text = "Copy Contact Details to Separate Billing Details"
        End If
    End Sub
    ''' <summary>
    ''' Runs in two stages. The first stage, the loop and the two key checks, acts only when the
    ''' other-field count is above 0. It also sets the copy-alias option: it is hidden and set to
    ''' "N" for a Name key or mapping, and shown for an Alias one.
    ''' </summary>
    Private Sub txtListSpecifyKey_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListSpecifyKey.Text_Change
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Name" Or txtListSpecifyKey.TextBox1.Text = "Party Name" Or txtListSpecifyKey.TextBox1.Text = "Contact Name") And Val(txtNoOtherFld.TextBox1.Text) > 0 Then
                Label8.Visible = False
                txtFormula.Visible = False
                Label5.Visible = False
                txtFormula.TextBox1.Text = ""
                txtSeparator.Visible = False
                Label15.Visible = False
                Label16.Visible = False
                txtCopyAliasMob.Visible = False
                txtCopyAliasMob.TextBox1.Text = "N"
            End If
            ' Each matching row hides the alias input; later rows can override the
            ' Label16/txtCopyAliasMob state left by earlier ones, since both blocks set it.
            If (KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Alias" Or txtListSpecifyKey.TextBox1.Text = "Party Alias" Or txtListSpecifyKey.TextBox1.Text = "Contact Alias") And Val(txtNoOtherFld.TextBox1.Text) > 0 Then
                txtCreateAlias.Visible = False
                Label11.Visible = False
                txtCreateAlias.TextBox1.Text = "Not Required"
                Label16.Visible = True
                txtCopyAliasMob.Visible = True
            End If
        Next
        If (txtListSpecifyKey.TextBox1.Text = "Party Name" Or txtListSpecifyKey.TextBox1.Text = "Contact Name") And Val(txtNoOtherFld.TextBox1.Text) > 0 Then
            Label8.Visible = False
            txtFormula.Visible = False
            Label5.Visible = False
            txtFormula.TextBox1.Text = ""
            txtSeparator.Visible = False
            Label15.Visible = False
            Label16.Visible = False
            txtCopyAliasMob.Visible = False
            txtCopyAliasMob.TextBox1.Text = "N"
        End If
        If (txtListSpecifyKey.TextBox1.Text = "Party Alias" Or txtListSpecifyKey.TextBox1.Text = "Contact Alias") And Val(txtNoOtherFld.TextBox1.Text) > 0 Then
            txtCreateAlias.Visible = False
            Label11.Visible = False
            txtCreateAlias.TextBox1.Text = "Not Required"
            Label16.Visible = True
            txtCopyAliasMob.Visible = True
        End If

        ' This second stage shows the formula and alias inputs again, then repeats the
        ' ListMapWith_Text_KeyDown rules without the field-count condition, so it alone decides
        ' their visibility. Label16 and txtCopyAliasMob are not touched here and keep the state
        ' from the first stage. Example: key "Party Alias" with 2 fields shows the copy-alias
        ' option, hides the alias formula and leaves the name formula visible.
        Label8.Visible = True
        txtFormula.Visible = True
        Label5.Visible = True
        txtCreateAlias.Visible = True
        Label11.Visible = True
        txtSeparator.Visible = True
        Label15.Visible = True
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Name" Or txtListSpecifyKey.TextBox1.Text = "Party Name" Or txtListSpecifyKey.TextBox1.Text = "Contact Name" Then
                Label8.Visible = False
                txtFormula.Visible = False
                Label5.Visible = False
                txtSeparator.Visible = False
                Label15.Visible = False
                txtFormula.TextBox1.Text = ""
            End If
            If KpGridW1.Grid.Rows(i).Cells(2).Value = "Master Alias" Or txtListSpecifyKey.TextBox1.Text = "Party Alias" Or txtListSpecifyKey.TextBox1.Text = "Contact Alias" Then
                txtCreateAlias.Visible = False
                Label11.Visible = False
                txtCreateAlias.TextBox1.Text = "Not Required"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the current master type before any edit, for the comparison in
    ''' txtMasterCreated_Validated.
    ''' </summary>
    Private Sub txtMasterCreated_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMasterCreated.Text_GotFocus
        txtMasterCreated.BringToFront()
        tmpLastAccSetting = txtMasterCreated.TextBox1.Text
    End Sub
    Private Sub txtCreationForm_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreationForm.Text_GotFocus
        txtCreationForm.BringToFront()
    End Sub
    Private Sub txtListSpecifyKey_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListSpecifyKey.Text_GotFocus
        txtListSpecifyKey.BringToFront()
    End Sub
    Private Sub txtCreatePrintName_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreatePrintName.Text_GotFocus
        txtCreatePrintName.BringToFront()
    End Sub
    Private Sub txtCopyAliasMob_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCopyAliasMob.Text_GotFocus
        txtCopyAliasMob.BringToFront()
    End Sub
    Private Sub txtSeparator_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeparator.Text_GotFocus
        txtSeparator.BringToFront()
    End Sub
    Private Sub txtEnableAccSettle_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableAccSettle.Text_GotFocus
        txtEnableAccSettle.BringToFront()
    End Sub
    Private Sub txtCreateAlias_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreateAlias.Text_GotFocus
        txtCreateAlias.BringToFront()
    End Sub
    Private Sub txtFormula_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormula.Text_GotFocus
        txtFormula.BringToFront()
    End Sub

    ''' <summary>
    ''' A changed master type must be confirmed. YesNoClick is reset to 0 before the dialog, so
    ''' closing it without choosing counts as No. No restores the earlier text and puts focus back
    ''' on the control. Yes keeps the new value, and tmpLastAccSetting is refreshed on the next
    ''' focus.
    ''' </summary>
    Private Sub txtMasterCreated_Validated(sender As Object, e As EventArgs) Handles txtMasterCreated.Validated
        If tmpLastAccSetting <> txtMasterCreated.TextBox1.Text Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Configuration !"
            frmMsgYesNo.lblMsg.Text = "Do You realy want to change the configuration ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then
                txtMasterCreated.TextBox1.Text = tmpLastAccSetting
                txtMasterCreated.Focus()
            Else

            End If
        Else

        End If
    End Sub

    Private Sub txtListSpecifyKey_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtListSpecifyKey.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
    ''' <summary>
    ''' An overlay editor that loses focus or is validated is hidden without writing anything, so
    ''' leaving it any way other than Enter leaves the grid cell unchanged.
    ''' </summary>
    Private Sub ListType_Text_LostFocus(sender As Object, e As EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False
    End Sub
    Private Sub ListMapWith_Text_LostFocus(sender As Object, e As EventArgs) Handles ListMapWith.Text_LostFocus
        ListMapWith.Visible = False
    End Sub
    Private Sub txtDescription_Text_LostFocus(sender As Object, e As EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub
    Private Sub ListType_Validated(sender As Object, e As EventArgs) Handles ListType.Validated
        ListType.Visible = False
    End Sub
    Private Sub ListMapWith_Validated(sender As Object, e As EventArgs) Handles ListMapWith.Validated
        ListMapWith.Visible = False
    End Sub
    ''' <summary>
    ''' Pending messages are processed before the form becomes opaque; the KeyDown guard ignores
    ''' keys while Opacity is still 0.
    ''' </summary>
    Private Sub frmAccCreationConfig_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Application.DoEvents()
        Me.Opacity = 1
    End Sub
End Class
