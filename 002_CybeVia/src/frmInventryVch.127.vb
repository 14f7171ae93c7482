' Runs the inventory voucher form's price-category setup and the Enter-key handlers of its popup
' lists. The price-category list is filled from the Configuration2 row, picked by voucher type. On
' Enter, each handler writes the chosen text into the current grid cell and recomputes the row
' through loadGridChanges or loadGridChanges_Consumed. It then moves to the next visible column
' whose grdTypes entry is 1, or to the first cell of the next row. The consumed-item handlers
' share tmpR1, tmpC1, tmpEnterFromListMasters and GlobalVariables.tmptestEnter_ProcessComplete
' with the row-filling routine they start. Type-ahead handlers reject any keystroke that matches
' no list entry.
Imports System.Math
Imports System.Data.odbc
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region


    ''' <summary>
    ''' Fills the txtPriceCate and txtFindIDPostion lists with the category names in the one
    ''' configuration row the query returns. Which block of T columns is read depends on
    ''' InventryVchtype.
    ''' </summary>
    Private Sub LoadMultiRateGrid_setting()
        Dim PCCnt As Integer
        Dim tmpRs As ADODB.Recordset
        Dim tmpSrNo As Integer
        tmpRs = New ADODB.Recordset
        tmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The recordset actually used is the one returned here.
        tmpRs = C_EQ.RunSqlQueryReturn("SELECT * FROM Configuration2 where Mastercode = 6 and mastertype=5 ", 1)

        PCCnt = 1
        tmpSrNo = 0
        txtPriceCate.ListBox1.Items.Clear()
        ' Types 40, 41, 5 and 31 also appear in the ElseIf list, but VB tests branches in order,
        ' so these types always take this first branch.
        If InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 11 Then
            If tmpRs.RecordCount > 0 Then
                ' V2 sets the loop bound, and the loop reads T1 to T(V2+1). For example, V2 = 3
                ' reads T1, T2, T3 and T4.
                PCCnt = tmpRs.Fields("V2").Value
                For i = 1 To PCCnt + 1
                    ' Blank T columns are skipped, so the list can hold fewer names than the loop
                    ' count.
                    If Len(tmpRs.Fields("T" & i).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(tmpRs.Fields("T" & i).Value)
                        txtPriceCate.ListBox1.Items.Add(tmpRs.Fields("T" & i).Value)
                    End If
                    tmpSrNo = tmpSrNo + 1
                Next
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 10 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 4 Or InventryVchtype = 39 Then
            If tmpRs.RecordCount > 0 Then
                ' This branch uses V4 and shifts by 25 columns, so i = 1 reads T26. For example,
                ' V4 = 2 reads T26, T27 and T28.
                PCCnt = tmpRs.Fields("V4").Value
                For i = 1 To PCCnt + 1
                    If Len(tmpRs.Fields("T" & i + 25).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(tmpRs.Fields("T" & i + 25).Value)
                        txtPriceCate.ListBox1.Items.Add(tmpRs.Fields("T" & i + 25).Value)
                    End If
                    tmpSrNo = tmpSrNo + 1
                Next
            End If
        End If
        ' Only txtPriceCate is sorted. txtFindIDPostion keeps the configuration order, and the
        ' Enter handler relies on that order when it stores a category index.
        txtPriceCate.ListBox1.Sorted = True
    End Sub
    Private Sub txtPriceCate_Load(sender As Object, e As EventArgs) Handles txtPriceCate.Load

    End Sub
    ''' <summary>
    ''' On Enter, copies the highlighted price category into the current grid cell and the row's
    ''' hidden index cell, then reprices the row.
    ''' </summary>
    Private Sub txtPriceCate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPriceCate.Text_KeyDown
        Dim tmpclmIndx As Integer
        Dim ii As Integer
        If (e.KeyCode = Keys.Enter) Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' tmpclmIndx starts at the current column and advances to the first later column that
            ' is visible and has grdTypes = 1. If no such column exists, it stays equal to the
            ' current column.
            tmpclmIndx = KpGridW1.Grid.CurrentCell.ColumnIndex
            For ii = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ii).Visible = True And grdTypes(ii) = 1 Then
                    tmpclmIndx = ii
                    Exit For
                End If
            Next
            txtPriceCate.TextBox1.Text = txtPriceCate.ListBox1.Text
            txtFindIDPostion.TextBox1.Text = txtPriceCate.ListBox1.Text
            ' Setting the text selects the same name in the unsorted txtFindIDPostion list. Its
            ' SelectedIndex, saved below, is therefore the position in configuration order, not in
            ' the sorted display.
            txtFindIDPostion.ListBox1.Text = txtPriceCate.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtPriceCate.TextBox1.Text

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = txtFindIDPostion.ListBox1.SelectedIndex
            ' The category index is stored before these calls, so the repricing and grid refresh
            ' see the new category.
            changeItemPriceCategory()
            loadGridChanges(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, False)
            ' And binds tighter than Or here, so the test reads (current <> target And current <>
            ' 75) Or target > 75. For example, current 3 and target 5 jumps to column 5, while
            ' target = current = 4 drops to the first cell of the next row.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = tmpclmIndx And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75 Or tmpclmIndx > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpclmIndx)

                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If

            ' The popup is hidden after the cell move so focus can go back to the grid.
            txtPriceCate.Visible = False

            GlobalVariables.tmptestEnter_ProcessComplete = True
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Opens a gap in BSunInfo for the inserted row by raising SrNo by one for every row of this
    ''' FormID at or after the current index. For example, inserting at index 2 turns SrNo 2 and 3
    ''' into 3 and 4, before recbillsun fills index 2.
    ''' </summary>
    Private Sub KpGridW2_Row_InsertRow(sender As Object) Handles KpGridW2.Row_InsertRow
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset
        tmpRs = C_EQ.RunTmpSqlQueryReturn("UPDATE BSunInfo SET  SrNo = SrNo + 1 where SrNo >= " & KpGridW2.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)
        recbillsun(KpGridW2.Grid.CurrentRow.Index, 0)

    End Sub
    Private Sub lblType2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblType2.Click


    End Sub


    ''' <summary>
    ''' Raises txtMode above overlapping controls whenever its text box takes focus.
    ''' </summary>
    Private Sub txtMatIssRecType_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMode.Text_GotFocus
        txtMode.BringToFront()

    End Sub

    Private Sub ListMasterConsumed_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub KpGridConsumed_Load(sender As Object, e As EventArgs) Handles KpGridConsumed.Load

    End Sub

    ''' <summary>
    ''' Type-ahead for the adjustment list. KeyPress fires before the key reaches the text, so the
    ''' search uses the current text plus the new character. For example, with only "Apple" listed,
    ''' typing "x" after "A" searches "Ax", finds nothing, and the key is discarded through Chr(0).
    ''' </summary>
    Private Sub txtParaAdjustConsumed_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParaAdjustConsumed.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then Exit Sub
        ' With the caret at the start, the old text is cleared, so typing begins a new search
        ' instead of inserting in front.
        If txtParaAdjustConsumed.SelectionStart = 0 Then txtParaAdjustConsumed.Text = ""
        If Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then
            RefListParaAdjustConsumed.SelectedIndex = RefListParaAdjustConsumed.FindString(txtParaAdjustConsumed.Text & e.KeyChar)
            If RefListParaAdjustConsumed.SelectedIndex = -1 Then e.KeyChar = Chr(0)
        Else
            ' Backspace has not removed its character yet, so this search still uses the text
            ' before the deletion.
            RefListParaAdjustConsumed.SelectedIndex = RefListParaAdjustConsumed.FindString(txtParaAdjustConsumed.Text)
        End If
    End Sub

    ''' <summary>
    ''' Hides the item picker when it loses focus, so a stale list never stays over the grid.
    ''' </summary>
    Private Sub ListMasterConsumed_Leave(sender As Object, e As EventArgs) Handles ListMastersConsumed.Leave
        ListMastersConsumed.Visible = False
    End Sub

    ''' <summary>
    ''' Item picker for the consumed grid. F3 or Alt+C opens the item master to add an item, and
    ''' Alt+M or Ctrl+M opens it to modify one. Enter falls through to place the item in the row,
    ''' and every other key exits at once.
    ''' </summary>
    Private Sub ListMasterConsumed_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMastersConsumed.Text_KeyDown
        Dim ii As Integer
        Dim tmpItemCode As String
        Dim tmpItemName As String
        Dim tmpRate As Double
        Dim Task_CheckData As System.Threading.Tasks.Task
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without add permission, the key does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            frmItem.Master_F3New = True

            ' Master_F3 is cleared before the dialog. An empty value afterwards means nothing was
            ' saved, and the handler stops there.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item " & " Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The picker list is reduced to the single returned name and selected, so the Enter
            ' logic below places that item.
            ListMastersConsumed.LBI.ListBox1.Items.Clear()
            ListMastersConsumed.LBI.ListBox1.Items.Add(Master_F3)
            ListMastersConsumed.LBI.ListBox1.SelectedIndex = 0
            ListMastersConsumed.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Without modify permission, the key does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify " & "Item" & " Master"
            ' The dialog is opened on the code found for the name in the picker box.
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMastersConsumed.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' As in the add branch, an empty Master_AltM means no change, so the row is left
            ' alone.
            If Master_AltM = "" Then Exit Sub
            ListMastersConsumed.LBI.ListBox1.Items.Clear()
            ListMastersConsumed.LBI.ListBox1.Items.Add(Master_AltM)
            ListMastersConsumed.LBI.ListBox1.SelectedIndex = 0
            ListMastersConsumed.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
        tmpItemName = ""
        tmpRate = 0
        Dim Str_Qty(4) As String
        Dim Str_Rate(4) As String
        Dim tmpClmIndx, clmIndx As Integer
        tmpClmIndx = KpGridConsumed.Grid.CurrentCell.ColumnIndex
        clmIndx = tmpClmIndx
        ' Same next-editable-column search as the price-category handler, run on the consumed
        ' grid.
        For ii = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(ii).Visible = True And grdTypes(ii) = 1 Then
                tmpClmIndx = ii
                Exit For
            End If
        Next
        EnterkeyForDllProcess = True

        CompInfo.EnterKey_GridList = True
        ListMastersConsumed.TextBox1.Text = ListMastersConsumed.LBI.ListBox1.Text
        ' No selected item shows an "Invalid Data" message and ends the handler before any row
        ' data changes.
        If ListMastersConsumed.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListMastersConsumed.TextBox1.Text = "" Then Exit Sub
        tmpItemCode = ListMastersConsumed.TextBox1.Text

        ' The target row and the item-name column are passed through these fields to
        ' ListMastersConsumed_ItemToRow.
        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName

        tmpEnterFromListMasters = True
        Task_CheckData = New System.Threading.Tasks.Task(AddressOf ListMastersConsumed_ItemToRow)
        ' RunSynchronously runs the item entry on the calling thread and returns only when it finishes. This
        ' is why tmpR1, tmpC1 and tmpEnterFromListMasters are set before it and the flag is
        ' cleared after.
        Task_CheckData.RunSynchronously()

        GlobalVariables.tmptestEnter_ProcessComplete = True
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpClmIndx)

        ' Items whose unit is "N.A." skip quantity entry, and the cursor goes to the net amount
        ' column.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If

        tmpEnterFromListMasters = False
        Application.DoEvents()
        KpGridConsumed.Focus()
        ListMastersConsumed.Visible = False
        ListMastersConsumed.TextBox1.Text = ""
        ListMastersConsumed.LBI.ListBox1.Items.Clear()
        ' The refresh uses the saved tmpR1, so it hits the filled row even if the current cell has
        ' moved.
        loadGridChanges_Consumed(tmpR1, 0, False)
        Application.DoEvents()
        ' The side item list is rebuilt only when the row's item differs from the one already
        ' shown in vchData.SideWay_Itemcode.
        If Not vchData.SideWay_Itemcode = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode Then ItemLst(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode)

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Same reject-unmatched type-ahead as the adjustment box, applied to RefListConsumed.
    ''' </summary>
    Private Sub txtRefListConsumed_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefListConsumed.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then Exit Sub
        If txtRefListConsumed.SelectionStart = 0 Then txtRefListConsumed.Text = ""
        If Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then
            RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text & e.KeyChar)
            If RefListConsumed.SelectedIndex = -1 Then e.KeyChar = Chr(0)
        Else
            RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text)
        End If
    End Sub

    ''' <summary>
    ''' After the key has changed the text, the selection is matched again, which fixes the stale
    ''' match left by Backspace.
    ''' </summary>
    Private Sub txtRefListConsumed_KeyUp(sender As Object, e As KeyEventArgs) Handles txtRefListConsumed.KeyUp
        RefListConsumed.SelectedIndex = RefListConsumed.FindString(txtRefListConsumed.Text)
    End Sub

    ''' <summary>
    ''' On Enter, puts the chosen material centre into the current consumed row and vchData, then
    ''' shows that item's stock at the centre.
    ''' </summary>
    Private Sub ListMCConsumed_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMCConsumed.Text_KeyDown
        Dim tmpclmIndx As Integer
        Dim ii As Integer
        Dim StkBalanceFromDB As GALRAZO.MasterService.udtStkBalance
        If (e.KeyCode = Keys.Enter) Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            tmpclmIndx = KpGridConsumed.Grid.CurrentCell.ColumnIndex
            For ii = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(ii).Visible = True And grdTypes(ii) = 1 Then
                    tmpclmIndx = ii
                    Exit For
                End If
            Next

            ListMCConsumed.TextBox1.Text = ListMCConsumed.ListBox1.Text
            KpGridConsumed.Grid.CurrentCell.Value = ListMCConsumed.TextBox1.Text
            ' The name is turned into a code and back into a name, so the cell and txtMatCent show
            ' the master's own spelling.
            tmpItemMCCode = C_MS.MasterName2Code(KpGridConsumed.Grid.CurrentCell.Value, 11, 0)
            ' The location and the stock lookup below use the current row.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
            tmpMC_Code = tmpItemMCCode
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode = tmpItemMCCode
            txtMatCent.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
            ' Stock is read for the row's item at this centre on the voucher date. ModVchCode is
            ' passed to the lookup along with them.
            StkBalanceFromDB = C_MS.GetStk_Balance(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                ' GetGridMRP receives the row index plus one, so it is called with a one-based row
                ' number.
                lblStk2.Text = StkBalanceFromDB.StkBalanceString & "  " & GetGridMRP(KpGridConsumed.Grid.CurrentRow.Index + 1)
            Else
                lblStk2.Text = StkBalanceFromDB.StkBalanceString & "  "
            End If

            ItemLst(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode)
            loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)

            ' Same column-or-next-row rule as in the price-category handler.
            If Not KpGridConsumed.Grid.CurrentCell.ColumnIndex = tmpclmIndx And Not KpGridConsumed.Grid.CurrentCell.ColumnIndex = 75 Or tmpclmIndx > 75 Then
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpclmIndx)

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

    ''' <summary>
    ''' Val returns 0 for blank or non-numeric text, so "" or "abc" becomes "0.00" before the editor
    ''' hides.
    ''' </summary>
    Private Sub txtNumberConsumed_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNumberConsumed.Text_LostFocus
        If Val(txtNumberConsumed.TextBox1.Text) = 0 Then txtNumberConsumed.TextBox1.Text = "0.00"
        txtNumberConsumed.Visible = False
        KpGridConsumed.Focus()
    End Sub

End Class
