' Edits a grid of materials consumed against job work, where each row holds an item, its unit, and
' its pending, consumed and wastage quantities and amounts. Rows are filled from a BOM's
' raw-material lines scaled to MainQty (F4Setting), or from the single item ItemCode
' (BlankBomFillItem). Typing in a grid cell opens a floating editor over that cell, and the grid
' getting focus hides those editors again. Saving checks every row, deletes the stored job details
' for FormID and ItemGridSrno, writes each row back through UpdateRowSetting, passes the total
' plus wastage amount out in tmpParameterAmount, and closes with YesNoClick set to 1. The other
' close handlers leave YesNoClick unchanged.
Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As DataGridViewRow
        Dim count As Integer
        ' The first row must carry a job ID. Len of an empty (Nothing) cell is 0, so an empty cell
        ' counts as blank.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_JobID).Value) = 0 Then
            ' Resetting YesNoClick to 0 keeps a failed save from looking like a completed one to
            ' whoever reads it after the form closes.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank Job ID "
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default instance after ShowDialog means the next message starts from a
            ' new form.
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If

        For count = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Only rows with text in column 0 are checked. If such a row has no item name, Exit
            ' For ends checking for it and for every later row, and the save goes ahead.
            If Len(KpGridW1.Grid.Rows(count).Cells(GrdTag_JobID).Value) = 0 And Len(KpGridW1.Grid.Rows(count).Cells(0).Value) > 0 Then
                If KpGridW1.Grid.Rows(count).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Job ID "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Val returns 0 for blank or non-numeric text, so either counts as an invalid consumed
            ' quantity.
            If Val(KpGridW1.Grid.Rows(count).Cells(GrdTag_ConsumedQty).Value) = 0 And Len(KpGridW1.Grid.Rows(count).Cells(0).Value) > 0 Then
                If KpGridW1.Grid.Rows(count).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Consumed Qty "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            ' Both sides pass through KPCurrencyFormat at two places before comparing. For
            ' example, consumed 8 plus wastage 3 is 11, which exceeds pending 10 and raises the
            ' warning.
            If CDbl(KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(count).Cells(GrdTag_ConsumedQty).Value) + CDbl(KpGridW1.Grid.Rows(count).Cells(GrdTag_WastageQty).Value), 2)) > CDbl(KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(count).Cells(GrdTag_PendingQty).Value), 2)) Then
                If KpGridW1.Grid.Rows(count).Cells(GrdTag_ConsumedQty).Value = Nothing Then Exit For
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Pending Qty less than Consumed Qty in Row No. " & count + 1 & " . Do you want to continue ? "
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Unlike the earlier checks, this is only a warning. A YesNoClick of 0 or 27 from
                ' the dialog aborts the save, and any other value carries on to the next row.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        Next
        ' The delete runs only after every row has passed, so a rejected save leaves the stored
        ' details untouched. FormID has its quotes doubled, and ItemGridSrno is concatenated as a
        ' number.
        C_EQ.RunTmpSqlQueryReturn("delete  from vchjobdetails where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrNo =  " & ItemGridSrno, 1)
        ' Rows are rewritten up to the first one without an item name. Rows after that gap are not
        ' saved.
        For Each i In KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(i.Index).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            UpdateRowSetting(i.Index)
        Next

        ' The amount handed back is read from the two total labels, not recomputed from the grid.
        tmpParameterAmount = CDbl(lblTotalAmt.Text) + CDbl(lblWastageAmt.Text)
        YesNoClick = 1
        Me.Close()
    End Sub
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each raw-material line of the named BOM into consecutive rows starting at tmpRow.
    ''' Because tmpRow is ByRef, the caller gets back the next free row. The loop stops at the first
    ''' line whose MasterCode is 0, and its bound of UBound - 1 leaves the array's last element
    ''' unread.
    ''' </summary>
    Private Sub F4Setting(ByRef tmpBomName As String, ByRef tmpRow As Integer)
        Dim TmpBOM As GALRAZO.MasterConfig.udtMasterBOM
        Dim count As Integer
        Dim UdtItem As GALRAZO.NewMasterService.udtMasterItem
        TmpBOM = C_MConfig.LoadBOMMaster(tmpBomName)
        For count = 0 To UBound(TmpBOM.udtMasterBOMRawConsumedDetails) - 1
            If TmpBOM.udtMasterBOMRawConsumedDetails(count).MasterCode = 0 Then Exit Sub
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(TmpBOM.udtMasterBOMRawConsumedDetails(count).MasterCode)
            UdtItem = C_NMS.LoadItemMaster(TmpBOM.udtMasterBOMRawConsumedDetails(count).MasterCode, "", False, 0, 9, DateTime.MinValue, 0)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = UdtItem.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_PendingQty).Value = KPCurrencyFormat(0, 2)
            ' Consumed quantity scales the line by MainQty over the BOM's own quantity. For
            ' example, a line of 4 in a BOM of 2 with MainQty 5 gives 4 / 2 * 5 = 10.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConsumedQty).Value = KPCurrencyFormat(TmpBOM.udtMasterBOMRawConsumedDetails(count).Qty / TmpBOM.Qty * MainQty, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(0, 2)
            ' The line's WastageQty goes into the wastage-percent column, while wastage quantity
            ' and amount start at zero.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(TmpBOM.udtMasterBOMRawConsumedDetails(count).WastageQty, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Remarks).Value = ""
            ' DoEvents lets the grid repaint as each row is filled.
            Application.DoEvents()
            tmpRow = tmpRow + 1
        Next

    End Sub

    ''' <summary>
    ''' Fills one row for ItemCode with the whole MainQty as consumed and all wastage zero. Unlike
    ''' F4Setting, it leaves tmpRow unchanged even though it is passed ByRef.
    ''' </summary>
    Private Sub BlankBomFillItem(ByRef tmpRow As Integer)
        Dim UdtItem As GALRAZO.NewMasterService.udtMasterItem

        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(ItemCode)
        UdtItem = C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, DateTime.MinValue, 0)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = UdtItem.MainUnitName
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_PendingQty).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConsumedQty).Value = KPCurrencyFormat(MainQty, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Remarks).Value = ""
        Application.DoEvents()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The search box is shown only while it has focus.
    ''' </summary>
    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        txtRefList.Visible = False
    End Sub

    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
    End Sub

    ''' <summary>
    ''' Runs an incremental search of RefList. The first item whose text starts with the typed
    ''' prefix, ignoring case, is selected and scrolled into view, and focus moves to the list.
    ''' Enter is ignored.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        Dim i As ListViewItem
        If Asc(e.KeyChar) = 13 Then Exit Sub
        ' With the caret at the start, the old text is cleared, so each new key begins a fresh
        ' search.
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If e.KeyChar <> vbBack Then
            For Each i In RefList.Items
                ' The pending key is appended to the current text before matching. For example,
                ' text "ab" plus key "c" matches an item "ABCD".
                If Mid(UCase(i.Text), 1, Len(txtRefList.Text & e.KeyChar)) = UCase(txtRefList.Text & e.KeyChar) Then
                    RefList.Items(i.Index).Selected = True
                    RefList.Items(i.Index).EnsureVisible()
                    RefList.Focus()
                    Exit Sub
                End If
            Next
        Else
            For Each i In RefList.Items
                ' On Backspace the match uses the text less its last character, as the deletion leaves it.
                If Mid(UCase(i.Text), 1, Math.Max(Len(txtRefList.Text) - 1, 0)) = UCase(Mid(txtRefList.Text, 1, Math.Max(Len(txtRefList.Text) - 1, 0))) Then
                    RefList.Items(i.Index).Selected = True
                    RefList.Items(i.Index).EnsureVisible()
                    RefList.Focus()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Typing in an editable cell opens the editor RowColEnter opens for that column, seeded with
    ''' the typed character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Declared as Object, so Left, Top, Visible and TextBox1 are resolved late, at run time,
        ' on whichever editor is chosen.
        Dim Editor As Object
        Select Case KpGridW1.Grid.CurrentCell.ColumnIndex
            Case GrdTag_ItmName : Editor = ListMaster
            Case GrdTag_Unit : Editor = txtUnit
            Case GrdTag_ConsumedQty, GrdTag_TotalAmt, GrdTag_WastagePer, GrdTag_WastageQty : Editor = txtGrid1Qty
            Case GrdTag_Remarks : Editor = txtRemarks
            Case Else : Exit Sub
        End Select
        ' The cell rectangle is relative to the grid, so it is offset by KpGridW1's position to
        ' lay the editor over the cell.
        Dim Rect As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        Editor.Left = Rect.Left + KpGridW1.Left
        Editor.Top = Rect.Top + KpGridW1.Top
        Editor.Width = Rect.Width
        Editor.Visible = True
        Editor.Focus()
        ' The editor is seeded with the typed key, and the caret is placed after it so the next
        ' keystroke appends.
        Editor.TextBox1.Text = CStr(e.KeyChar)
        Editor.TextBox1.SelectionStart = 1
        EnterKey_NotValid = True
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Selection turns white when a cell loses focus and silver when the grid gains it, so the
        ' highlight shows only while the grid is focused.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Returning to the grid hides the search box, the list and the floating editors, and clears
    ''' the details label.
    ''' </summary>
    Private Sub KpGridW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.GotFocus
        lblParDetails.Text = ""
        txtRefList.Visible = False
        RefList.Visible = False
        KpGridW1.BackColor = System.Drawing.Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Silver
        ListMaster.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub

End Class
