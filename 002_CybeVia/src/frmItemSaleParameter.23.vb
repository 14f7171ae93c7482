' Takes a line chosen in a pending stock list into the current grid row, and opens a text editor
' over a grid cell when a key is typed on it. PendingList_KeyDown writes the line's five
' parameters and passes them, with the key and MRP, to that list's Set..Info routine. It then
' closes the list through ClosePendingList, recalculates the grid and refreshes the row's stock
' balance.
Partial Public Class frmItemSaleParameter
    ' The pending stock lists opened over the grid (lot, barcode, batch, parameters; lines as BatchParamSrNoList
    ' fills them: key, Param 1..5, MRP, quantities): Enter takes the selected line into the row through its Set..Info,
    ' Escape closes the list.
    Private Sub PendingList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LotNoList.KeyDown, BCNList.KeyDown, batchList.KeyDown, ParameterList.KeyDown
        ' One handler serves the four lists; the sender tells which one was used.
        Dim L As ListView = CType(sender, ListView)
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            ClosePendingList(L)
            Exit Sub
        End If
        ' Other keys, and Enter with nothing selected, are left to the list.
        If e.KeyCode <> Keys.Enter Or L.SelectedItems.Count = 0 Then Exit Sub
        e.Handled = True
        Dim It As ListViewItem = L.SelectedItems(0)
        Dim R As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        Dim P(4) As String
        For i As Integer = 0 To 4
            ' Subitems 1 to 5 go to five consecutive columns starting at GrdTag_Param1, so those
            ' columns must stay adjacent.
            P(i) = It.SubItems(i + 1).Text
            KpGridW1.Grid.Rows(R).Cells(GrdTag_Param1 + i).Value = P(i)
        Next
        Dim MRP As String = It.SubItems(6).Text
        If L Is LotNoList Then
            KpGridW1.Grid.Rows(R).Cells(GrdTag_LotNumber).Value = It.Text
            SetLotNoInfo(R, It.Text, P(0), P(1), P(2), P(3), P(4), MRP)
        ElseIf L Is BCNList Then
            KpGridW1.Grid.Rows(R).Cells(GrdTag_BCN_Manual).Value = It.Text
            SetBCNInfo(R, It.Text, P(0), P(1), P(2), P(3), P(4), MRP)
        ElseIf L Is batchList Then
            KpGridW1.Grid.Rows(R).Cells(GrdTag_Batch).Value = It.Text
            SetParaBatchInfo(R, It.Text, P(0), P(1), P(2), P(3), P(4), MRP)
        Else
            ' The parameter list has no key column, so only the parameters are passed.
            SetParameterInfo(R, P(0), P(1), P(2), P(3), P(4))
        End If
        ClosePendingList(L)
        RecalculateGrid()
        StkBalance(R)
    End Sub

    ''' <summary>
    ''' Hides the list, the info label and only the search box that belongs to that list, then
    ''' returns focus to the grid.
    ''' </summary>
    Private Sub ClosePendingList(ByVal L As ListView)
        L.Visible = False
        lblMasterInfo.Visible = False
        If L Is LotNoList Then txtRefListLotNo.Visible = False
        If L Is BCNList Then txtRefListBCN.Visible = False
        If L Is batchList Then txtRefListBatch.Visible = False
        If L Is ParameterList Then txtRefList.Visible = False
        KpGridW1.Focus()
    End Sub
    ' A key typed on a cell opens its editor over the cell, seeded with that key: prices, MRP and quantities in
    ' txtNumber, the narration in txtLotNarration, barcode/batch/lot/tracking/HSN and open parameters in txtParaOpen.
    ' Predefined parameters and the supplier open their lists on Enter (RowColEnter).
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab, Enter and Escape (9, 13, 27) are left to the grid's own handling.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell Is Nothing Then Exit Sub
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Predef() As Integer = {ConfigParam.Predefine1, ConfigParam.Predefine2, ConfigParam.Predefine3, ConfigParam.Predefine4, ConfigParam.Predefine5}
        Dim MaxChr() As Integer = {ConfigParam.ParaMaxChr1, ConfigParam.ParaMaxChr2, ConfigParam.ParaMaxChr3, ConfigParam.ParaMaxChr4, ConfigParam.ParaMaxChr5}
        Dim Editor As KPTextBox
        ' Relies on the MRP, price and quantity columns lying between GrdTag_MRP and
        ' GrdTag_GrdPrice.
        If Col >= GrdTag_MRP And Col <= GrdTag_GrdPrice Then
            Editor = txtNumber
        ElseIf Col = GrdTag_Narration Then
            Editor = txtLotNarration
        ElseIf Col >= GrdTag_Param1 And Col <= GrdTag_Param5 Then
            ' Col - GrdTag_Param1 indexes the configuration arrays; for example, Param3 reads
            ' entry 2.
            If Predef(Col - GrdTag_Param1) = 1 Then Exit Sub
            Editor = txtParaOpen
            txtParaOpen.TextLoadType = TextLoadType.ProperCase
            txtParaOpen.TextMaxLength = MaxChr(Col - GrdTag_Param1)
        ElseIf Col = GrdTag_BCN_Manual Or Col = GrdTag_Batch Or Col = GrdTag_LotNumber Or Col = GrdTag_TrackingNo Or Col = GrdTag_HSNNo Then
            Editor = txtParaOpen
            txtParaOpen.TextLoadType = TextLoadType.NormalCase
        Else
            Exit Sub
        End If
        ' The cell rectangle is relative to the grid, so KpGridW1's position is added to place the
        ' editor over the cell.
        Dim Rc As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(Col, KpGridW1.Grid.CurrentCell.RowIndex, False)
        Editor.TextBox1.Text = ""
        Editor.Left = Rc.Left + KpGridW1.Left
        Editor.Top = Rc.Top + KpGridW1.Top
        Editor.Width = Rc.Width
        Editor.Visible = True
        Editor.Focus()
        ' The typed key is set after Focus and the caret is placed after it, so further typing
        ' continues the entry.
        Editor.TextBox1.Text = e.KeyChar
        Editor.TextBox1.SelectionStart = 1
        EnterKey_NotValid = True
    End Sub
End Class
