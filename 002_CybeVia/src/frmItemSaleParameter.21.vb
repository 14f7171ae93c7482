' Works with the parameter grid of an item sale form. For each row it reads the five parameter
' cells plus the batch, BCN and lot number cells, and asks C_MS for the stock balance of that
' combination. Three places build the parameter values in the same way. For each of the first
' ConfigParam.SrNo positions, the value is translated through MasterParaName2Code with an "@#@#@#"
' prefix when its Predefine flag is 1; otherwise the raw cell text is used. The pre-save check
' walks the rows and warns about negative stock, txtRefList_Validated shows one row's balance, and
' ParameterListLoad gathers the other rows into the shared Collection_* strings. ConfigParam is a
' shared field that each of these reloads from ItemGrpCode before use.
Imports GALRAZO.NewGlobalConstant
Imports GALRAZO.GlobalConstant

Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as one row's stock warning is dismissed, meaning YesNoClick is left at
    ''' 0 or is Escape. Returns False when every scanned row passes or is accepted. Rows are scanned
    ''' top-down, and the scan ends at the first row whose Param1 cell is empty, so rows below a
    ''' blank one are not checked.
    ''' </summary>
    Private Function vchBeforeSave_ItemNegativeStk_check() As Boolean
        vchBeforeSave_ItemNegativeStk_check = False
        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then Exit For
            ' CurrParam has six slots (0 to 5), but only 0 to 4 are passed on. Slots at or beyond
            ' SrNo stay Nothing, so with SrNo = 3 the balance query gets Nothing for parameters 4
            ' and 5.
            Dim CurrParam(5) As String
            ' ConfigParam is reloaded from ItemGrpCode on each row. SrNo sets how many parameter
            ' positions are filled, and each PredefineN flag chooses between a code lookup and the
            ' raw text.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For CPCntr As Integer = 0 To ConfigParam.SrNo - 1
                If CPCntr = 0 And ConfigParam.Predefine1 = 1 Then
                    ' A predefined parameter is sent as the "@#@#@#" prefix plus the result of
                    ' MasterParaName2Code for its position (1 here, 2 to 5 in the branches below),
                    ' not as the cell text.
                    CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode)
                ElseIf CPCntr = 1 And ConfigParam.Predefine2 = 1 Then
                    CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode)
                ElseIf CPCntr = 2 And ConfigParam.Predefine3 = 1 Then
                    CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode)
                ElseIf CPCntr = 3 And ConfigParam.Predefine4 = 1 Then
                    CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode)
                ElseIf CPCntr = 4 And ConfigParam.Predefine5 = 1 Then
                    CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode)
                Else
                    ' Parameters that are not predefined are passed as the cell value unchanged.
                    If CPCntr = 0 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
                    If CPCntr = 1 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
                    If CPCntr = 2 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
                    If CPCntr = 3 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
                    If CPCntr = 4 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value
                End If
            Next
            Dim Batch As String = ""
            Dim BCN As String = ""
            Dim LotNumber As String = ""
            ' Batch, BCN and lot number are read only from visible cells; hidden columns are sent
            ' to the balance query as empty strings.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Visible = True Then Batch = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Visible = True Then BCN = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Visible = True Then LotNumber = KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value

            Dim StkBln As GALRAZO.MasterService.udtParameterStkBalance
            StkBln = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, CurrParam(0), CurrParam(1), CurrParam(2), CurrParam(3), CurrParam(4), Batch, BCN, Vchcode, LotNumber)

            ' ParameterNegativeWarning 0 gives a Yes/No prompt. It fires only for Vchtype 5, 8, 9,
            ' 10 or 11, and only when StkBalance is already negative or the row's MainQty (run
            ' through KPCurrencyFormat with 2) exceeds MainStkBalance. For example, a MainQty of
            ' 12.5 against a MainStkBalance of 10 triggers it even when StkBalance is positive.
            If (Vchtype = 9 Or Vchtype = 11 Or Vchtype = 10 Or Vchtype = 5 Or Vchtype = 8) And ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning = 0 And (StkBln.StkBalance < 0 Or (KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 2) + 0) > StkBln.MainStkBalance) Then
                ' YesNoClick is reset before the dialog, so a value still at 0 afterwards is
                ' treated like Escape and ends the whole check with True.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                ' The message names the lot number when the lot column is visible, and otherwise
                ' names the row's Param1 value.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Visible = True Then
                    frmMsgYesNo.lblMsg.Text = "Stock of LotNo : " & KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value & " and its Parameters is going negative. Would you like to continue ?"
                End If
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Visible = False Then
                    frmMsgYesNo.lblMsg.Text = "Stock of Parameter : " & KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value & "  is going negative. Would you like to continue ?"
                End If
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = Keys.Escape Or YesNoClick = 0 Then
                    vchBeforeSave_ItemNegativeStk_check = True
                    KpGridW1.Focus()
                    Exit Function
                End If
            End If
            ' ParameterNegativeWarning 2 uses the same stock condition but shows only an OK box.
            ' The YesNoClick test after it still decides whether the check returns True.
            If (Vchtype = 9 Or Vchtype = 11 Or Vchtype = 10 Or Vchtype = 5 Or Vchtype = 8) And ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning = 2 And (StkBln.StkBalance < 0 Or (KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 2) + 0) > StkBln.MainStkBalance) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Stock of Parameter : " & KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value & "  is going negative. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = Keys.Escape Or YesNoClick = 0 Then
                    vchBeforeSave_ItemNegativeStk_check = True
                    KpGridW1.Focus()
                    Exit Function
                End If
            End If
        Next
    End Function


    ''' <summary>
    ''' Shows the stock balance for the grid's current row in lblStk after txtRefList validates. The
    ''' query is built the same way as in the pre-save check, but for this one row only.
    ''' </summary>
    Private Sub txtRefList_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.Validated

        Dim ri As Integer = KpGridW1.Grid.CurrentRow.Index

        Dim StkBln As GALRAZO.MasterService.udtParameterStkBalance
        Dim Batch As String
        Dim BCN As String
        Dim LotNumber As String

        Dim CurrParam(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For CPCntr As Integer = 0 To ConfigParam.SrNo - 1
            If CPCntr = 0 And ConfigParam.Predefine1 = 1 Then
                CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode)
            ElseIf CPCntr = 1 And ConfigParam.Predefine2 = 1 Then
                CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode)
            ElseIf CPCntr = 2 And ConfigParam.Predefine3 = 1 Then
                CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode)
            ElseIf CPCntr = 3 And ConfigParam.Predefine4 = 1 Then
                CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode)
            ElseIf CPCntr = 4 And ConfigParam.Predefine5 = 1 Then
                CurrParam(CPCntr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode)
            Else
                If CPCntr = 0 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param1).Value
                If CPCntr = 1 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param2).Value
                If CPCntr = 2 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param3).Value
                If CPCntr = 3 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param4).Value
                If CPCntr = 4 Then CurrParam(CPCntr) = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Param5).Value
            End If
        Next

        Batch = ""
        BCN = ""
        LotNumber = ""
        If KpGridW1.Grid.Rows(ri).Cells(GrdTag_Batch).Visible = True Then Batch = KpGridW1.Grid.Rows(ri).Cells(GrdTag_Batch).Value
        If KpGridW1.Grid.Rows(ri).Cells(GrdTag_BCN).Visible = True Then BCN = KpGridW1.Grid.Rows(ri).Cells(GrdTag_BCN).Value
        If KpGridW1.Grid.Rows(ri).Cells(GrdTag_LotNumber).Visible = True Then LotNumber = KpGridW1.Grid.Rows(ri).Cells(GrdTag_LotNumber).Value

        ' Only StkBalanceString is used here; no negative-stock warning is raised from this event.
        StkBln = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, CurrParam(0), CurrParam(1), CurrParam(2), CurrParam(3), CurrParam(4), Batch, BCN, Vchcode, LotNumber)
        lblStk.Text = StkBln.StkBalanceString
        lblStk.Visible = True

    End Sub

    ''' <summary>
    ''' Type-ahead search over LotNoList. Each key press selects the first item whose text starts
    ''' with the search prefix (ignoring case), scrolls it into view and moves focus to the list.
    ''' </summary>
    Private Sub txtRefListLotNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefListLotNo.KeyPress

        ' Enter is ignored, so it never becomes part of the search prefix.
        If Asc(e.KeyChar) = Keys.Enter Then Exit Sub
        ' When the caret is at the start, the box is cleared first, so the prefix becomes just the
        ' typed key.
        If txtRefListLotNo.SelectionStart = 0 Then txtRefListLotNo.Text = ""
        If (e.KeyChar <> ControlChars.Back) Then
            For Each lvItem As ListViewItem In LotNoList.Items
                ' The prefix is the current text plus the typed character. For example, text "lo"
                ' and key "T" compare "LOT" with the first three characters of each item, so
                ' "Lot12" matches. Items shorter than the prefix cannot match.
                If Mid(UCase(lvItem.Text), 1, Len(txtRefListLotNo.Text & e.KeyChar)) = UCase(txtRefListLotNo.Text & e.KeyChar) Then
                    LotNoList.Items.Item(lvItem.Index).Selected = True
                    LotNoList.Items.Item(lvItem.Index).EnsureVisible()
                    LotNoList.Focus()
                    Return
                End If
            Next
        Else
            For Each lvItem As ListViewItem In LotNoList.Items
                ' On Backspace the prefix drops the last character. With one character or none
                ' left, the prefix is empty and the first item in the list is selected.
                If Mid(UCase(lvItem.Text), 1, Math.Max(Len(txtRefListLotNo.Text) - 1, 0)) = UCase(Mid(txtRefListLotNo.Text, 1, Math.Max(Len(txtRefListLotNo.Text) - 1, 0))) Then
                    LotNoList.Items.Item(lvItem.Index).Selected = True
                    LotNoList.Items.Item(lvItem.Index).EnsureVisible()
                    LotNoList.Focus()
                    Return
                End If
            Next
        End If
    End Sub
    Private Sub txtRefListLotNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefListLotNo.TextChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the shared Collection_* lists from every grid row except GridRowIndex, then calls
    ''' RecalculateGrid. Entries are joined with "Æ" and wrapped in single quotes, except in
    ''' Collection_MRP, which is unquoted.
    ''' </summary>
    Private Sub ParameterListLoad(ByVal GridRowIndex As Integer)

        ' Every list starts from the same fixed two-entry seed, so it is never empty even when no
        ' other row contributes.
        Collection_Reference1 = "'-99999'Æ'-99999'"
        Collection_Reference2 = "'-99999'Æ'-99999'"
        Collection_Reference3 = "'-99999'Æ'-99999'"
        Collection_Reference4 = "'-99999'Æ'-99999'"
        Collection_Reference5 = "'-99999'Æ'-99999'"
        Collection_BCN = "'-99999'Æ'-99999'"
        Collection_MRP = "-99999Æ-99999"
        Collection_Batch = "'-99999'Æ'-99999'"

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' For example, rows 0 to 2 with Batch "B1", "B2", "B3" and GridRowIndex 1 give
        ' Collection_Batch = "'-99999'Æ'-99999'Æ'B1'Æ'B3'".
        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If GridRowIndex <> I Then
                ' The empty-Param1 test is skipped for GridRowIndex itself, so a blank excluded
                ' row does not end the scan; the first other blank row does.
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then Exit For
                ' Collection_BCN collects lot numbers when the current cell is in the lot column,
                ' and manual BCN values when it is in the manual BCN column. In any other column
                ' it keeps only its seed.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Then Collection_BCN = Collection_BCN & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNumber).Value & "'"
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Then Collection_BCN = Collection_BCN & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN_Manual).Value & "'"
                Collection_MRP = Collection_MRP & "Æ" & KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value & ""
                Collection_Batch = Collection_Batch & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch).Value & "'"

                ' Parameter values are added in the same form the stock query uses: "@#@#@#" plus
                ' the master code for predefined positions, and the raw cell value otherwise.
                For CPCntr As Integer = 0 To ConfigParam.SrNo - 1
                    If CPCntr = 0 And ConfigParam.Predefine1 = 1 Then
                        Collection_Reference1 = Collection_Reference1 & "Æ'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode) & "'"
                    ElseIf CPCntr = 1 And ConfigParam.Predefine2 = 1 Then
                        Collection_Reference2 = Collection_Reference2 & "Æ'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode) & "'"
                    ElseIf CPCntr = 2 And ConfigParam.Predefine3 = 1 Then
                        Collection_Reference3 = Collection_Reference3 & "Æ'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode) & "'"
                    ElseIf CPCntr = 3 And ConfigParam.Predefine4 = 1 Then
                        Collection_Reference4 = Collection_Reference4 & "Æ'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode) & "'"
                    ElseIf CPCntr = 4 And ConfigParam.Predefine5 = 1 Then
                        Collection_Reference5 = Collection_Reference5 & "Æ'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode) & "'"
                    Else
                        If CPCntr = 0 Then Collection_Reference1 = Collection_Reference1 & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & "'"
                        If CPCntr = 1 Then Collection_Reference2 = Collection_Reference2 & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & "'"
                        If CPCntr = 2 Then Collection_Reference3 = Collection_Reference3 & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & "'"
                        If CPCntr = 3 Then Collection_Reference4 = Collection_Reference4 & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & "'"
                        If CPCntr = 4 Then Collection_Reference5 = Collection_Reference5 & "Æ'" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value & "'"
                    End If
                Next

            End If
        Next
        RecalculateGrid()
    End Sub

End Class
