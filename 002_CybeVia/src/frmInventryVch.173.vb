Partial Public Class frmInventryVch
    ' First activation: the voucher ModVchCode is read back for modifying, else a blank voucher on the date shown; from
    ' then on oneTimeActivate lets the form's recalculation and header-change handlers run.
    Private Sub frmInventryVch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If oneTimeActivate Then Exit Sub
        oneTimeActivate = True
        If ModVchCode > 0 Then
            LoadModify_InvData()
        Else
            ' As the other voucher forms: the series' last voucher date, or today when the series is set so.
            txtDateNepali.TextDateBefore = If(VchSer.VchDateSetting = 0, Date.ParseExact(C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom), "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture), Today)
            vchData.VchDate = txtDateNepali.TextDateBefore
            NewBlankVchSetting()
        End If
        txtDateNepali.Focus()
    End Sub

    ' The pending serial list (RefList) under the serial box: Up/Down move in it, Enter takes the selected serial
    ' as if typed in the serial box, Escape closes it.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then RefList.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then RefList.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 Then
            txtItemSerialNo.TextBox1.Text = RefList.Text
            RefList.Visible = False : txtRefList.Visible = False
            txtItemSerialNo_Text_KeyDown(txtItemSerialNo, e)
        ElseIf e.KeyCode = Keys.Escape Then
            RefList.Visible = False : txtRefList.Visible = False
            KpGridW1.Focus()
        End If
    End Sub

    ' The same for the consumed grid: the serial goes into its cell and the cursor on to the next entry column.
    Private Sub txtRefListConsumed_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefListConsumed.KeyDown
        If e.KeyCode = Keys.Up And RefListConsumed.SelectedIndex > 0 Then RefListConsumed.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And RefListConsumed.SelectedIndex < RefListConsumed.Items.Count - 1 Then RefListConsumed.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode = Keys.Enter And RefListConsumed.SelectedIndex >= 0 Then
            Dim G As DataGridView = KpGridConsumed.Grid
            G.CurrentCell.Value = RefListConsumed.Text
            RefListConsumed.Visible = False : txtRefListConsumed.Visible = False
            UpdateRowSetting_Consumed(G.CurrentRow.Index, G.CurrentCell.ColumnIndex)
            For c As Integer = G.CurrentCell.ColumnIndex + 1 To G.ColumnCount - 1
                If G.Rows(G.CurrentRow.Index).Cells(c).Visible And grdTypes(c) = 1 Then G.CurrentCell = G.Rows(G.CurrentRow.Index).Cells(c) : Exit For
            Next
            KpGridConsumed.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            RefListConsumed.Visible = False : txtRefListConsumed.Visible = False
            KpGridConsumed.Focus()
        End If
    End Sub
    ' Enter in the bill sundry list puts the chosen bill sundry into the empty cell it was opened over, as the
    ' F3 add path does, and works the sundries out again; Escape closes the list.
    Private Sub ListBSMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBSMaster.Text_KeyDown
        If e.KeyCode = Keys.Escape Then ListBSMaster.Visible = False : KpGridW2.Focus() : Exit Sub
        If e.KeyCode <> Keys.Enter Or ListBSMaster.ListBox1.SelectedIndex < 0 Then Exit Sub
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ListBSMaster.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListBSMaster.ListBox1.Text, 9, 0))
        KpGridW2.Grid.CurrentCell.Value = ListBSMaster.TextBox1.Text
        ListBSMaster.Visible = False
        BSundry_EditCalculate(KpGridW2.Grid.CurrentRow.Index, 0, True)
        vchGST_check(False)
        tmptestEnter_ProcessComplete = True
        KpGridW2.Focus()
    End Sub

    ' "Update Discount": every filled line's prices worked out again from its discount structure.
    Private Sub cmdUpdateDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateDiscount.Click
        Enabled = False
        For rw As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
            CalculateDis_Re(rw, True)
            UpdateRowSetting(rw, GrdTag_AccountPost, 0)
        Next
        Enabled = True
        KpGridW1.Focus()
    End Sub

    ' The free-text editor over a grid cell (additional fields, BCN, tracking id, HSN): Enter writes it into the
    ' cell and moves on, as txtParaOpen does; Escape leaves the cell as it was.
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Escape Then txtDescription.Visible = False : KpGridW1.Focus() : Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        e.Handled = True
        CompInfo.EnterKey_NotValid = True
        Dim G As DataGridView = KpGridW1.Grid
        Dim tmpCol As Integer = G.CurrentCell.ColumnIndex
        For i As Integer = G.CurrentCell.ColumnIndex + 1 To G.ColumnCount - 1
            If G.Rows(G.CurrentRow.Index).Cells(i).Visible Then tmpCol = i : Exit For
        Next
        G.CurrentCell.Value = txtDescription.TextBox1.Text
        If G.CurrentCell.ColumnIndex = GrdTag_BCN Then InsertParameterSaleGrid(G.CurrentCell.RowIndex)
        UpdateRowSetting(G.CurrentCell.RowIndex, G.CurrentCell.ColumnIndex, 0)
        txtDescription.Visible = False
        G.CurrentCell = G.Rows(G.CurrentRow.Index).Cells(tmpCol)
        KpGridW1.Focus()
    End Sub
    ' The consumed grid's parameter list (filled by LoadAdjustParameter, five 10-character fields a line): Up/Down
    ' move in it; Enter takes the selected line into the row's parameters, as the main grid's list does.
    Private Sub txtParaAdjustConsumed_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaAdjustConsumed.KeyDown
        Dim L As ListBox = RefListParaAdjustConsumed
        If e.KeyCode = Keys.Up And L.SelectedIndex > 0 Then L.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And L.SelectedIndex < L.Items.Count - 1 Then L.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode = Keys.Escape Then L.Visible = False : txtParaAdjustConsumed.Visible = False : KpGridConsumed.Focus()
        If e.KeyCode <> Keys.Enter Or L.SelectedIndex < 0 Then Exit Sub
        Dim G As DataGridView = KpGridConsumed.Grid
        Dim R As Integer = G.CurrentCell.RowIndex
        Dim Cols() As Integer = {GrdTag_Para1, GrdTag_Para2, GrdTag_Para3, GrdTag_Para4, GrdTag_Para5}
        For i As Integer = 0 To 4
            G.Rows(R).Cells(Cols(i)).Value = Trim(Mid(L.Text, i * 10 + 1, 10))
        Next
        L.Visible = False
        txtParaAdjustConsumed.Text = "" : txtParaAdjustConsumed.Visible = False
        GridCellEditCalculate_Consumed(GrdTag_MainQty, R, False)
        InsertParameterSaleGrid_Consumed(R)
        If G.CurrentCell.ColumnIndex + 1 < G.ColumnCount Then G.CurrentCell = G.Rows(R).Cells(G.CurrentCell.ColumnIndex + 1)
        UpdateRowSetting_Consumed(R, GrdTag_Qty)
        KpGridConsumed.Focus()
    End Sub
End Class
