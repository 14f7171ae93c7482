' Runs the list-box pickers and keyboard handlers that fill cells in the form's two voucher grids:
' price categories for the main grid, and items, reference lists and material centres for the
' consumed grid. LoadMultiRateGrid_setting fills the price-category lists from the Configuration2
' table, and the Enter handlers write the chosen value into the current cell. Those handlers then
' call loadGridChanges or loadGridChanges_Consumed to recompute the row and move focus to the next
' editable column, or to the next row. Flags on CompInfo and GlobalVariables are set before focus
' returns to the grid so that the grid's own Enter handling sees the key as consumed.
Imports ADODB
Imports CybeVia.Module_Variables

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub LoadMultiRateGrid_setting()


        Dim rs As Recordset
        Dim matchCode As Integer
        Dim tmpCatLoop As Integer
        Dim i As Integer


        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        ' Only the first record is read. Its V2 or V4 field gives how many name columns to take,
        ' and the names are in columns T1 onward or T26 onward.
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT * FROM Configuration2 where Mastercode = 6 and mastertype=5 ", 1)

        matchCode = 1
        tmpCatLoop = 0
        txtPriceCate.ListBox1.Items.Clear()

        ' Types 40, 41, 5 and 31 also appear in the ElseIf list. Because this branch is tested
        ' first, they always read the V2/T1 block.
        If (InventryVchtype = 9) Or (InventryVchtype = 3) Or (InventryVchtype = 12) Or (InventryVchtype = 40) Or
      (InventryVchtype = 41) Or (InventryVchtype = 5) Or (InventryVchtype = 31) Or (InventryVchtype = 26) Or (InventryVchtype = 11) Then

            If rs.RecordCount > 0 Then
                matchCode = rs.Fields("V2").Value
                ' The loop runs to matchCode + 1. For example, V2 = 3 reads T1 through T4, and
                ' blank columns are skipped.
                For tmpCatLoop = 1 To matchCode + 1
                    If Len(rs.Fields("T" & tmpCatLoop).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(rs.Fields("T" & tmpCatLoop).Value)
                        txtPriceCate.ListBox1.Items.Add(rs.Fields("T" & tmpCatLoop).Value)
                    End If
                Next
            End If

        ElseIf (InventryVchtype = 2) Or (InventryVchtype = 32) Or (InventryVchtype = 8) Or (InventryVchtype = 40) Or (InventryVchtype = 41) Or (InventryVchtype = 5) Or
    (InventryVchtype = 31) Or (InventryVchtype = 10) Or (InventryVchtype = 13) Or (InventryVchtype = 27) Or (InventryVchtype = 4) Or (InventryVchtype = 39) Then
            If rs.RecordCount > 0 Then
                matchCode = rs.Fields("V4").Value
                ' The column offset is 25. For example, V4 = 2 reads T26, T27 and T28.
                For tmpCatLoop = 1 To matchCode + 1
                    If Len(rs.Fields("T" & tmpCatLoop + 25).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(rs.Fields("T" & tmpCatLoop + 25).Value)
                        txtPriceCate.ListBox1.Items.Add(rs.Fields("T" & tmpCatLoop + 25).Value)
                    End If
                Next
            End If
        End If

        ' Only txtPriceCate is sorted for display. txtFindIDPostion keeps the query order, so an
        ' item's index there is its position in the configuration columns.
        txtPriceCate.ListBox1.Sorted = True
    End Sub
    Private Sub txtPriceCate_Load(sender As Object, e As EventArgs) Handles txtPriceCate.Load

    End Sub
    ''' <summary>
    ''' On Enter, stores the chosen category name in the current cell and its unsorted list position
    ''' in the row's GrdTag_ItemMultiPriceLst cell, recalculates the row, then moves focus on.
    ''' </summary>
    Private Sub txtPriceCate_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPriceCate.Text_KeyDown
        Dim tmpC1 As Integer
        Dim tmpC2 As Integer
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            tmpC2 = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the first visible column to the right whose grdTypes entry is 1. If there is
            ' none, tmpC2 keeps the current column.
            For tmpC1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpC1).Visible = True) And (grdTypes(tmpC1) = 1) Then
                    tmpC2 = tmpC1
                    Exit For
                End If
            Next

            txtPriceCate.TextBox1.Text = txtPriceCate.ListBox1.Text
            txtFindIDPostion.TextBox1.Text = txtPriceCate.ListBox1.Text
            ' Selecting the same text in the unsorted list makes SelectedIndex below give the
            ' configuration position rather than the sorted display position.
            txtFindIDPostion.ListBox1.Text = txtPriceCate.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtPriceCate.TextBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = txtFindIDPostion.ListBox1.SelectedIndex
            ' changeItemPriceCategory runs before loadGridChanges, so the row is recalculated with
            ' the new category already applied.
            changeItemPriceCategory()
            loadGridChanges(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, False)
            ' loadGridChanges may have moved the current cell. If it is not on the target column
            ' found above (and not on column 75), or the target lies past 75, focus moves to that
            ' cell in the same row. Otherwise it goes to the first cell of the next row.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC2) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75)) Or ((tmpC2 > 75) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC2)) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpC1)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If
            txtPriceCate.Visible = False

            GlobalVariables.tmptestEnter_ProcessComplete = True
            KpGridW1.Focus()

            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridW2_Row_InsertRow(sender As Object) Handles KpGridW2.Row_InsertRow
        Dim rs As Recordset
        rs = New Recordset
        ' Shifts the serial numbers of this form's BSunInfo rows at or after the new row's index
        ' up by one to open a slot, then recbillsun fills it. Single quotes in FormID are doubled
        ' so the SQL literal stays intact.
        rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE BSunInfo SET  SrNo = SrNo + 1 where SrNo >= " & KpGridW2.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        recbillsun(KpGridW2.Grid.CurrentRow.Index, 0)
    End Sub
    Private Sub lblType2_Click(sender As Object, e As EventArgs) Handles lblType2.Click

    End Sub
    Private Sub txtMatIssRecType_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMode.Text_GotFocus
        txtMode.BringToFront()
    End Sub
    Private Sub ListMasterConsumed_Load(sender As Object, e As EventArgs)

    End Sub
    Private Sub KpGridConsumed_Load(sender As Object, e As EventArgs) Handles KpGridConsumed.Load

    End Sub
    Private Sub txtParaAdjustConsumed_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParaAdjustConsumed.KeyPress
        ' set the current selection to the one that matches typing.

        If Asc(e.KeyChar) = 13 Then

        Else
            ' A caret at position 0 means the field was just entered, so typing replaces the old
            ' text instead of appending to it.
            If txtParaAdjustConsumed.SelectionStart = 0 Then txtParaAdjustConsumed.Text = ""
            If Not e.KeyChar = Chr(8) Then
                ' Selects the first entry that starts with the text plus the typed key. If no
                ' entry matches, the key is swallowed by setting it to Chr(0), so only prefixes of
                ' list entries can be typed.
                RefListParaAdjustConsumed.SelectedIndex = RefListParaAdjustConsumed.FindString(txtParaAdjustConsumed.Text & e.KeyChar)
                If RefListParaAdjustConsumed.SelectedIndex = -1 Then e.KeyChar = Chr(0)
            Else
                ' On Backspace, KeyPress fires before the character is removed, so this search
                ' still uses the old text. The KeyUp handler does not exist for this field.
                RefListParaAdjustConsumed.SelectedIndex = RefListParaAdjustConsumed.FindString(txtParaAdjustConsumed.Text)
            End If
        End If
    End Sub
    Private Sub ListMasterConsumed_Leave(sender As Object, e As EventArgs) Handles ListMastersConsumed.Leave
        ListMastersConsumed.Visible = False
    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds an item and Alt/Ctrl+M modifies the typed one, each gated by user
    ''' permission. Both paths, like Enter, jump to ok, which places the chosen item into the
    ''' consumed grid row.
    ''' </summary>
    Private Sub ListMasterConsumed_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListMastersConsumed.Text_KeyDown
        Dim tmpGridColIndex As Integer
        Dim tmpItemName As String
        Dim tmp As String
        Dim tmpColLoop As Integer
        Dim tmpGridColIndexFirst As Integer
        Dim temp As Double
        Dim TaskFillVch As System.Threading.Tasks.Task
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then ' Item ADD
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add Then Exit Sub
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' The item dialog returns the saved name through GlobalConstant.Master_F3. An empty
            ' value means nothing was saved.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListMastersConsumed.LBI.ListBox1.Items.Clear()
            ListMastersConsumed.LBI.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMastersConsumed.LBI.ListBox1.SelectedIndex = 0
            ListMastersConsumed.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True
            GoTo ok
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then  ' Modify
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' Type 6 is passed to MasterName2Code here, the same type used to load item names in
            ' LoadMultiRateGrid_setting's query.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code((ListMastersConsumed.TextBox1.Text), 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMastersConsumed.LBI.ListBox1.Items.Clear()
            ListMastersConsumed.LBI.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMastersConsumed.LBI.ListBox1.SelectedIndex = 0
            ListMastersConsumed.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
            GoTo ok
        End If
        If e.KeyCode <> Keys.Enter Then Exit Sub
ok:
        tmpItemName = ""
        temp = 0
        Dim rxd(4) As String
        Dim rxd2(4) As String
        tmpGridColIndexFirst = KpGridConsumed.Grid.CurrentCell.ColumnIndex
        tmpGridColIndex = tmpGridColIndexFirst
        ' Searches for the next visible editable column, with the same rule as the price-category
        ' handler.
        For tmpColLoop = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
            If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColLoop).Visible = True) And (grdTypes(tmpColLoop) = 1) Then
                tmpGridColIndex = tmpColLoop
                Exit For
            End If
        Next
        GlobalConstant.EnterkeyForDllProcess = True
        CompInfo.EnterKey_GridList = True
        ListMastersConsumed.TextBox1.Text = ListMastersConsumed.LBI.ListBox1.Text

        ' An empty pick shows a message and then stops before any grid change.
        If ListMastersConsumed.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListMastersConsumed.TextBox1.Text = "" Then Exit Sub


        tmp = ListMastersConsumed.TextBox1.Text
        ' fillVch takes its input from tmpR1, tmpC1 and tmpEnterFromListMasters, not from
        ' parameters. These must be set before it runs, and the flag is cleared after it returns.
        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        tmpEnterFromListMasters = True

        TaskFillVch = New System.Threading.Tasks.Task(AddressOf fillVch)

        ' RunSynchronously makes fillVch finish before the cell moves and the row recalculation
        ' below.
        TaskFillVch.RunSynchronously()

        GlobalVariables.tmptestEnter_ProcessComplete = True
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpGridColIndex)
        ' A row whose unit is "N.A." skips its quantity columns and jumps to the net amount.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If
        tmpEnterFromListMasters = False
        Application.DoEvents()
        KpGridConsumed.Focus()
        ListMastersConsumed.Visible = False
        ListMastersConsumed.TextBox1.Text = ""
        ListMastersConsumed.LBI.ListBox1.Items.Clear()
        ' tmpR1 holds the row that was filled, even though the current cell may have moved.
        loadGridChanges_Consumed(tmpR1, 0, False)
        Application.DoEvents()
        ' The item side list is reloaded only when this row's item differs from the one already
        ' shown.
        If vchData.SideWay_Itemcode <> vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode Then
            ItemLst(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode)
        End If
        Application.DoEvents()
    End Sub
    Private Sub txtRefListConsumed_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefListConsumed.KeyPress
        If Asc(e.KeyChar) = 13 Then
        Else
            If txtRefListConsumed.SelectionStart = 0 Then txtRefListConsumed.Text = ""
            If Not e.KeyChar = Chr(8) Then
                RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text & e.KeyChar)
                If RefListConsumed.SelectedIndex = -1 Then e.KeyChar = Chr(0)
            Else
                RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text)
            End If
        End If
    End Sub

    Private Sub txtRefListConsumed_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRefListConsumed.KeyUp

        RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text)
    End Sub
    ''' <summary>
    ''' On Enter, converts the chosen material-centre name to its code (master type 11), stores the
    ''' code on the row and in the globals, shows that item's stock there, then moves focus as the
    ''' other Enter handlers do.
    ''' </summary>
    Private Sub ListMCConsumed_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListMCConsumed.Text_KeyDown
        Dim tmpGridColIndex As Integer
        Dim tmpC1 As Integer
        Dim ItemStk As GALRAZO.MasterService.udtStkBalance
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            tmpC1 = KpGridConsumed.Grid.CurrentCell.ColumnIndex
            For tmpGridColIndex = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpGridColIndex).Visible = True) And (grdTypes(tmpGridColIndex) = 1) Then
                    tmpC1 = tmpGridColIndex
                    Exit For
                End If
            Next

            ListMCConsumed.TextBox1.Text = ListMCConsumed.ListBox1.Text
            KpGridConsumed.Grid.CurrentCell.Value = ListMCConsumed.TextBox1.Text
            GlobalConstant.tmpItemMCCode = GlobalConstant.C_MS.MasterName2Code(CStr(KpGridConsumed.Grid.CurrentCell.Value), 11, 0)
            ' The material centre and the balance below use the current row.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = MasterCode2Name(GlobalConstant.tmpItemMCCode)
            GlobalConstant.tmpMC_Code = GlobalConstant.tmpItemMCCode
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode = GlobalConstant.tmpItemMCCode
            txtMatCent.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
            ' Stock is taken as of the voucher date, with ModVchCode passed along.
            ItemStk = GlobalConstant.C_MS.GetStk_Balance((vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode), GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), (vchData.VchDate), ModVchCode, 0, 0, False, 0)
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
                ' With MRPWiseDetails on, the MRP is looked up by a 1-based row number, hence
                ' Index + 1.
                lblStk2.Text = ItemStk.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridConsumed.Grid.CurrentRow.Index + 1)
            Else
                lblStk2.Text = ItemStk.StkBalanceString & "  "
            End If
            ItemLst(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode)

            loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)
            If ((KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpC1) And (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 75)) Or ((tmpC1 > 75) And (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpC1)) Then
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpGridColIndex)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            Else
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            End If
            ListMCConsumed.Visible = False
            GlobalVariables.tmptestEnter_ProcessComplete = True
            KpGridConsumed.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub txtNumberConsumed_Text_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtNumberConsumed.Text_LostFocus
        ' Val gives 0 for empty or non-numeric text, so such input is shown as "0.00".
        If Val(txtNumberConsumed.TextBox1.Text) = 0 Then txtNumberConsumed.TextBox1.Text = "0.00"
        txtNumberConsumed.Visible = False
        ' The editor is hidden and focus goes back to the grid.
        KpGridConsumed.Focus()
    End Sub

End Class
