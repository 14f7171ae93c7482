' Handlers for the inventory voucher form's main item grid (KpGridW1), its consumed-items grid
' (KpGridConsumed) and the pop-up editors over them, writing per-row detail into temporary tables
' through C_EQ. Every temp-table row is scoped by FormID and keyed by a grid serial, with
' main-grid rows numbered below 1000 and consumed-grid rows above 999. A parameter pick fills the
' current row's parameter cells and then checks them with SetParameterInfo. If they pass, the row
' is recalculated and its VchBinItem row is rewritten. Row insertion shifts the stored serials of
' later rows up by one before the grid is reloaded. The flags ListItemForInvVch,
' EnterKey_GridList, WaitAsyncEnterResponse and EnterkeyForDllProcess are shared with handlers
' elsewhere in the class.
Imports System.Data.OleDb
Imports GALRAZO
Imports CybeVia.frmMasterBRSET

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    Private Sub RefListParaAdjust_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefListParaAdjust.DoubleClick
        ' This first assignment is overwritten two lines below by the trimmed value of the same
        ' entry, so only the trimmed text remains.
        txtParaAdjust.Text = ParaTag_Search(RefListParaAdjust.SelectedIndex)
        RefListParaAdjust.Visible = False
        txtParaAdjust.Text = Trim(ParaTag_Search(RefListParaAdjust.SelectedIndex))

        ' With the BCN column shown, the values come from the ParaTag_* arrays, which run parallel
        ' to the list and use the same SelectedIndex. BCN and MRP are filled only in this branch.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value = Trim(ParaTag_BCN(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = Trim(ParaTag_Par1(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = Trim(ParaTag_Par2(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = Trim(ParaTag_Par3(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = Trim(ParaTag_Par4(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = Trim(ParaTag_Par5(RefListParaAdjust.SelectedIndex))


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemMRP).Value = Trim(ParaTag_MRP(RefListParaAdjust.SelectedIndex))

        Else


            ' Otherwise the list line is read as fixed-width 10-character fields: Para1 is
            ' characters 1–10, Para2 is 11–20, and so on up to Para5 at 41–50. On a shorter line,
            ' Mid returns an empty string for fields that start past its end.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = Trim(Mid(RefListParaAdjust.Text, 1, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = Trim(Mid(RefListParaAdjust.Text, 11, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = Trim(Mid(RefListParaAdjust.Text, 21, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = Trim(Mid(RefListParaAdjust.Text, 31, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = Trim(Mid(RefListParaAdjust.Text, 41, 10))
        End If

        ' SetParameterInfo takes the row, the five parameters, the parameter group code of the
        ' row's item and the BCN. On False the combination is rejected, the cells are cleared and
        ' the list reopens for another pick.
        If SetParameterInfo(KpGridW1.Grid.CurrentCell.RowIndex, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value, C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value) = False Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = ""
            txtParaAdjust.Text = ""
            RefListParaAdjust.Visible = True
            txtParaAdjust.Focus()
        Else
            ' On acceptance the row is recalculated from its main quantity and the parameter sale
            ' grid is updated. The caret then moves one column right within the same row, so
            ' CurrentRow below still names the edited row.
            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, GrdTag_Qty, 0)
            txtParaAdjust.Text = ""
            txtParaAdjust.Visible = False
            KpGridW1.Grid.Focus()
            ' GridSrNo is the one-based row number, so grid index 2 maps to GridSrNo 3. Deleting
            ' before inserting leaves this handler's single bin row for that FormID and row.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' With txtMatCent2 hidden, both bin columns take the default bin of the item's
            ' material centre. Otherwise the second takes the default bin for vchData.Party. Each
            ' quantity adds the free amount to the paid one, e.g. MainQty 5 plus FreeMU 1 gives 6.
            ' NetAmt is written three times.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If
        End If
    End Sub

    Private Sub RefListParaAdjust_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefListParaAdjust.SelectedIndexChanged

    End Sub


    Private Sub txtProcessBom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProcessBom.Load

    End Sub

    ''' <summary>
    ''' Keeps the job-process control in step with the process BOM control: both its text box and
    ''' its list text take the validated value.
    ''' </summary>
    Private Sub txtProcessBom_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessBom.Text_Validate
        txtJobProcess.TextBox1.Text = txtProcessBom.TextBox1.Text
        txtJobProcess.ListBox1.Text = txtProcessBom.TextBox1.Text
    End Sub


    Private Sub txtItemSerialNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemSerialNo.Load

    End Sub

    Private Sub txtItemSerialNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemSerialNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the typed serial into the current cell, then replaces the temp-table
            ' serial row for this grid row.
            KpGridW1.Grid.CurrentCell.Value = Trim(txtItemSerialNo.TextBox1.Text)
            ' The delete matches FormID and this grid row only, so serial rows for other grid rows
            ' of this form are kept.
            C_EQ.RunTmpSqlQueryExecute("delete from  VchItemSerialNumer where FormID =  '" & FormID & "' and VchItemSN = " & KpGridW1.Grid.CurrentCell.RowIndex + 1 & " ", 1)
            ' The voucher date goes in as a #dd-MMM-yyyy# literal, and the item code and bin come
            ' from the row's first MC-bin reference. Apostrophes in the serial are doubled, so
            ' AB'1 is written as AB''1 in the SQL text. Each serial row carries a quantity of 1.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemSerialNumer VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",''," & KpGridW1.Grid.CurrentCell.RowIndex + 1 & " ,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).ItemCode & "," & vchData.MatCent & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin & " , " & 1 & ", '" & Replace(Trim(txtItemSerialNo.TextBox1.Text), "'", "''") & "', 0, " & Month(vchData.VchDate) & "," & 1 & ", 1,0," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & ",0 ," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & ",0, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & " ," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & ", '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', ''," & 0 & "," & 0 & "," & 0 & ", " & 0 & ", " & 0 & " ,0)", 1)
            txtItemSerialNo.Visible = False

            ' Looks rightward for the next visible column whose grdTypes entry is 1. Because i
            ' starts at the current column, it stays there when no such column exists.
            Dim i As Integer
            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True And grdTypes(j) = 1 Then
                    i = j
                    Exit For
                End If
            Next

            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

            ' And binds tighter than Or here. If a later editable column was found, the caret
            ' always goes to it, e.g. from 10 to 12. If none was found from column 40, i is still
            ' 40 and the caret drops to column 0 of the next row. From column 80 with none found,
            ' i is 80, which is above 76, so the caret stays in the same cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or i > 76 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    Private Sub txtItemSerialNo_Text_Validate(ByVal sender) Handles txtItemSerialNo.Text_Validate
        ' Hides the serial box whenever validation fires, so it does not stay over the grid when
        ' focus leaves without Enter.
        txtItemSerialNo.Visible = False
    End Sub

    Private Sub ListMasters_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Validated
        ' Leaving the item list clears the flag that ListMasters_Text_GotFocus sets, along with
        ' the grid-list Enter flag.
        ListItemForInvVch = False
        EnterKey_GridList = False
    End Sub

    ''' <summary>
    ''' As in frmInventryVch: the item list marks a grid-list pick and is brought above the stock
    ''' labels, with its LBI list topmost.
    ''' </summary>
    Private Sub ListMasters_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Text_GotFocus
        ListItemForInvVch = True
        lblStk.BringToFront()
        lblStk2.BringToFront()
        ListMasters.BringToFront()
        ListMasters.LBA.BringToFront()
        ListMasters.LBI.BringToFront()
    End Sub

    Private Sub ListBSMaster_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBSMaster.Text_Validate
        ' Clears the same item-list flag when the balance-sheet master list validates.
        ListItemForInvVch = False
    End Sub

    ''' <summary>
    ''' The main-grid twin of KpGridConsumed_Row_InsertRow. Main rows are numbered below 1000:
    ''' one-based item serials above the current index and zero-based row numbers from it move up
    ''' by one, then the bill sundries and lines are reloaded.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        ' Any error jumps to ErrPart and skips the remaining updates, the reloads and the reset of
        ' WaitAsyncEnterResponse.
        On Error GoTo ErrPart
        Dim Idx As Integer = KpGridW1.Grid.CurrentRow.Index
        ' Each entry is "table column", split at the space. With Idx 2, GridSrNo 3 becomes 4 (it
        ' is above 2) and tran2 SrNo 2 becomes 3 (it is above 1). Values of 1000 and up are
        ' excluded, so consumed-grid rows keep their numbers.
        For Each Tbl As String In New String() {"VchBinItem GridSrNo", "VchItemSerialNumer VchItemSN", "LabourCharges ItemSrno", "VchBatchDetails ItemSrno", "VchItemParameterDetails ItemSrno", "VchJobDetails ItemSrno", "VchItemRef ItemSrno", "AddFldInfo GridRowIndex", "tran2 SrNo", "GSTSummary SrNo"}
            Dim Col As String = Split(Tbl)(1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE " & Split(Tbl)(0) & " SET " & Col & " = " & Col & " + 1 where " & Col & " > " & IIf(Col = "GridRowIndex" Or Col = "SrNo", Idx - 1, Idx) & " and " & Col & " < 1000 and FormID = '" & FormID & "'", 1)
        Next
        ' Once renumbering is done, the bill sundries are recomputed and the grid is rebuilt from
        ' the temp tables with 1000 as the argument.
        recbillsun(0, 0)
        CvsetLoadDataFromInsertGrid(1000)
        LoadDataFromInsertGrid(1000)
        KpGridW1.Focus()
        WaitAsyncEnterResponse = False
ErrPart:
    End Sub

    ''' <summary>
    ''' Consumed-grid counterpart, with rows stored at an offset of 1000. With Index 2, rows above
    ''' 1002 in these tables shift up by one, so 1003 becomes 1004. tran2 shifts rows above 1001, so
    ''' 1002 becomes 1003. The "&gt; 999" condition leaves main-grid rows untouched.
    ''' </summary>
    Private Sub KpGridConsumed_Row_InsertRow(ByVal sender) Handles KpGridConsumed.Row_InsertRow
        Dim Rst As New ADODB.Recordset
        ' An error jumps to ErrHandler, which ends the sub and leaves any later updates, the
        ' reload and both flag resets undone.
        On Error GoTo ErrHandler
        KpGridConsumed.Focus()
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET " & _
        " GridSrNo = GridSrNo + 1 where GridSrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and GridSrNo > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET " & _
        " VchItemSN = VchItemSN + 1 where VchItemSN > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and VchItemSN > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET " & _
        " GridRowIndex = GridRowIndex + 1 where GridRowIndex > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and GridRowIndex > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET " & _
        " ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET " & _
        " ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET " & _
        " ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET " & _
        " ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        Rst = C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo  " & _
        " where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "   order by SrNo ", 1)

        Dim vSrNo As Integer = 0
        C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET " & _
        " SrNo = SrNo +1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 999 & "  and SrNo > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary SET " & _
        " SrNo = SrNo +1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and SrNo > 999 " & _
        " and FormID = '" & FormID & "'", 1)
        ' After the shifts, the bill sundries are recomputed and the consumed grid reloads with
        ' arguments 1000 and 2000. Both Enter-wait flags are then cleared so key handling resumes.
        recbillsun(0, 0)
        CvsetLoadDataFromInsertGrid_Consumed(1000)
        LoadDataFromInsertGrid_Consumed(2000)
        KpGridConsumed.Focus()
        WaitAsyncEnterResponse = False
        EnterkeyForDllProcess = False

        Exit Sub

ErrHandler:
    End Sub

End Class
