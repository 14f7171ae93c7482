' Part of the item sale parameter form that works out the stock balance for a grid row's parameter
' values and drives the pick lists and the load-filter dialog. StkBalance reads the item group's
' configuration, turns each parameter cell into a value or a code, and adds batch, BCN and lot
' values from visible cells. It then asks C_MS for the balance and shows the returned text in
' lblStk. The four pick lists share lblMasterInfo, which shows the highlighted line of whichever
' list is active. Inserting or deleting grid rows triggers a full recalculation.
Imports GALRAZO
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    Private Sub StkBalance(ByVal GridIndex As Object)
        Dim Stk As MasterService.udtParameterStkBalance
        Dim BatchNo As String
        Dim BCN As String
        Dim LotNo As String
        Dim ParaCode(5) As String
        ' Reloads the shared ConfigParam for the current item group on each call, so SrNo and the
        ' Predefine flags always match ItemGrpCode.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Slots past SrNo - 1 stay Nothing and go to the balance call that way. For example, with
        ' SrNo = 3 and only Predefine2 = 1, slot 0 gets the Param1 text as is. Slot 1 gets the
        ' marker plus the code looked up from the Param2 name. Slot 2 gets the Param3 text, and
        ' slots 3 and 4 stay Nothing.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ' For a predefined parameter, the cell holds a master name. It is turned into its
                ' code, with the parameter number 1 to 5 passed along, and prefixed with the fixed
                ' marker.
                ParaCode(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                ParaCode(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                ParaCode(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                ParaCode(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                ParaCode(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                ' For a parameter that is not predefined, the cell text is passed as typed.
                If i = 0 Then
                    ParaCode(i) = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param1).Value
                ElseIf i = 1 Then
                    ParaCode(i) = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param2).Value
                ElseIf i = 2 Then
                    ParaCode(i) = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param3).Value
                ElseIf i = 3 Then
                    ParaCode(i) = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param4).Value
                ElseIf i = 4 Then
                    ParaCode(i) = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Param5).Value
                End If
            End If
        Next

        BatchNo = ""
        BCN = ""
        LotNo = ""

        ' Batch, BCN and lot are only read when their cell is visible. Otherwise they stay empty
        ' strings, so hidden columns never filter the balance.
        If KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Batch).Visible = True Then
            BatchNo = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Batch).Value
        End If
        If KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_BCN).Visible = True Then
            BCN = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_BCN).Value
        End If
        If KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_LotNumber).Visible = True Then
            LotNo = KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_LotNumber).Value
        End If

        ' The balance is computed for this item, MC, bin, date and voucher, together with the five
        ' parameter slots and the batch, BCN and lot values.
        Stk = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, _
                            ParaCode(0), ParaCode(1), ParaCode(2), ParaCode(3), ParaCode(4), BatchNo, BCN, Vchcode, LotNo)

        lblStk.Text = Stk.StkBalanceString
        lblStk.Visible = True

    End Sub

    ''' <summary>
    ''' Each list is brought forward first and the info label after it, so the label stays drawn on
    ''' top of the open list.
    ''' </summary>
    Private Sub LotNoList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LotNoList.GotFocus

        LotNoList.BringToFront()
        lblMasterInfo.BringToFront()

    End Sub

    Private Sub ParameterList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterList.GotFocus

        ParameterList.BringToFront()
        lblMasterInfo.BringToFront()

    End Sub

    Private Sub batchList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles batchList.GotFocus

        batchList.BringToFront()
        lblMasterInfo.BringToFront()

    End Sub

    Private Sub BCNList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCNList.GotFocus

        BCNList.BringToFront()
        lblMasterInfo.BringToFront()

    End Sub

    ' The info box under the open list shows the highlighted line: each filled column with its title.
    Private Sub PendingList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LotNoList.SelectedIndexChanged, BCNList.SelectedIndexChanged, batchList.SelectedIndexChanged, ParameterList.SelectedIndexChanged
        Dim L As ListView = CType(sender, ListView)
        If L.SelectedItems.Count = 0 Then Exit Sub
        Dim T As String = ""
        ' Math.Min stops the loop at the shorter of the column count and the subitem count. For
        ' example, with 4 columns and an item of 3 subitems, c runs 0 to 2.
        For c As Integer = 0 To Math.Min(L.Columns.Count, L.SelectedItems(0).SubItems.Count) - 1
            If Len(Trim(L.SelectedItems(0).SubItems(c).Text)) > 0 Then T &= L.Columns(c).Text & " : " & L.SelectedItems(0).SubItems(c).Text & "   "
        Next
        lblMasterInfo.Text = T
    End Sub

    Private Sub ParameterList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ParameterList.ItemSelectionChanged

    End Sub

    ''' <summary>
    ''' Any change in the row count leads to a full grid recalculation.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        RecalculateGrid()
    End Sub

    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        RecalculateGrid()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' While any pick list is open, the filter dialog is not opened.
        If batchList.Visible = True Then Exit Sub
        If BCNList.Visible = True Then Exit Sub
        If ParameterList.Visible = True Then Exit Sub
        If LotNoList.Visible = True Then Exit Sub

        ' The dialog gets the current item group, item, MC, bin and voucher code. It is shown
        ' modally and disposed once it closes.
        frmLoadParamFilter.ItemGrp = ItemGrpCode
        frmLoadParamFilter.ItemCode = ItemCode
        frmLoadParamFilter.MCCode = MCCode
        frmLoadParamFilter.BinCode = BinCode
        frmLoadParamFilter.vchcode = tmpVchCode
        frmLoadParamFilter.ShowDialog()
        frmLoadParamFilter.Dispose()

        ' Focus goes to row 0 in the first visible column, in this order: manual BCN, batch,
        ' manufacture date, expiry date, lot, then Param1. If none of these is visible, the
        ' current cell is left as it was.
        If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_BCN_Manual)
        ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Batch)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_ManufDate)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpDate)
        ElseIf KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_LotNumber)
        ElseIf KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1)
        End If
        KpGridW1.Focus()

    End Sub

    Private Sub txtNumber_Text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.Text_KeyPress
        If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then
        End If
    End Sub
End Class
