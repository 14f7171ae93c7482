' Handles three jobs on the inventory voucher form: running the item-completion routines
' synchronously, deleting an item row, and reacting to edits in the consumed grid. The save button
' and the run1 pair drive the completion routines through a Task that runs on the calling thread,
' and they clear and set the shared tmptestEnter_ProcessComplete flag around that work. Row
' deletion keeps three things aligned: the in-memory row arrays tmpUdtVchInfo and
' vchData.GridInfo, the per-form temporary tables keyed by FormID, and the grid's current row
' index. It shifts all three down by one from the deleted row, then resets the shared Enter-key
' flags.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Async Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' NewEntry is passed by reference, but run1 does not read or change it.
        run1(NewEntry)
    End Sub
    Private Sub run1(Optional ByRef NewEntry As Boolean = False)


        ' The flag reads False for as long as the completion routine runs, and it changes to True
        ' only after Wait returns.
        GlobalVariables.tmptestEnter_ProcessComplete = False
        Dim Runproduct = New Task(New Action(Sub() run3_AutoCompleteSub()))
        ' RunSynchronously stores an exception thrown by the routine in the task instead of
        ' raising it here. Wait raises it, so the flag below is set to True only on success.
        Runproduct.RunSynchronously()
        Runproduct.Wait()

        GlobalVariables.tmptestEnter_ProcessComplete = True

    End Sub
    Private Sub run1_Consumed(Optional ByRef NewEntry As Boolean = False)


        ' This is the same pattern as run1, applied to the consumed-item routine. If that routine
        ' throws, Wait raises the stored exception to the caller and the flag stays False.
        GlobalVariables.tmptestEnter_ProcessComplete = False
        Dim Runproduct = New Task(New Action(Sub() run3_AutoCompleteSub_Consumed()))
        Runproduct.RunSynchronously()
        Runproduct.Wait()

        GlobalVariables.tmptestEnter_ProcessComplete = True

    End Sub
    ''' <summary>
    ''' This completes with True and has no other effect.
    ''' </summary>
    Private Async Function Row_DeleteRow() As Task(Of Boolean)
        Return True
    End Function
    ''' <summary>
    ''' Like Row_DeleteRow, this completes with True and has no other effect.
    ''' </summary>
    Private Async Function Row_DeleteRow_Consumed() As Task(Of Boolean)
        Return True
    End Function
    ''' <summary>
    ''' Removes the current grid row. Its descriptions are shifted up first. Then every temporary
    ''' record keyed to the row is deleted and later rows are renumbered down by one. The extra
    ''' fields for the row index are reloaded and the bill is recalculated. Any runtime error jumps
    ''' to Err1 and skips the remaining steps; Err1 resets the flags.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        On Error GoTo Err1
        KpGridW1.Focus()

        Dim i As Integer
        Dim j As Integer
        Dim rsTmpItem As ADODB.Recordset
        Dim m As Integer
        Dim p As Integer
        Dim cnt As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer
        ' The deleted row's slot is refilled from the next slot, up to the last grid row. Example:
        ' with 5 rows and row index 2 deleted, m=2 and p=4, so slots 2, 3 and 4 take the values of
        ' slots 3, 4 and 5. tmpUdtVchInfo must therefore hold at least RowCount+1 entries.
        m = KpGridW1.Grid.CurrentRow.Index
        p = KpGridW1.Grid.RowCount - 1
        For cnt = m To p
            ' Each row carries 20 description slots, numbered 0 to 19.
            For i1 = 0 To 19
                tmpUdtVchInfo(cnt).ItemDesc(i1).DesciptionValue = tmpUdtVchInfo(cnt + 1).ItemDesc(i1).DesciptionValue
            Next

            ' Desc1 to Desc20 mirror ItemDesc(0) to ItemDesc(19). They are written one slot below
            ' so that the GridInfo shift further down moves them into place.
            vchData.GridInfo(cnt + 1).Desc1 = tmpUdtVchInfo(cnt).ItemDesc(0).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc2 = tmpUdtVchInfo(cnt).ItemDesc(1).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc3 = tmpUdtVchInfo(cnt).ItemDesc(2).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc4 = tmpUdtVchInfo(cnt).ItemDesc(3).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc5 = tmpUdtVchInfo(cnt).ItemDesc(4).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc6 = tmpUdtVchInfo(cnt).ItemDesc(5).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc7 = tmpUdtVchInfo(cnt).ItemDesc(6).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc8 = tmpUdtVchInfo(cnt).ItemDesc(7).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc9 = tmpUdtVchInfo(cnt).ItemDesc(8).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc10 = tmpUdtVchInfo(cnt).ItemDesc(9).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc11 = tmpUdtVchInfo(cnt).ItemDesc(10).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc12 = tmpUdtVchInfo(cnt).ItemDesc(11).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc13 = tmpUdtVchInfo(cnt).ItemDesc(12).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc14 = tmpUdtVchInfo(cnt).ItemDesc(13).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc15 = tmpUdtVchInfo(cnt).ItemDesc(14).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc16 = tmpUdtVchInfo(cnt).ItemDesc(15).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc17 = tmpUdtVchInfo(cnt).ItemDesc(16).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc18 = tmpUdtVchInfo(cnt).ItemDesc(17).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc19 = tmpUdtVchInfo(cnt).ItemDesc(18).DesciptionValue
            vchData.GridInfo(cnt + 1).Desc20 = tmpUdtVchInfo(cnt).ItemDesc(19).DesciptionValue
        Next

        rsTmpItem = New ADODB.Recordset
        Dim strSql As String
        ' Single quotes in FormID are doubled so that the value stays inside the SQL string
        ' literal.
        Dim SqlFormID As String = Replace(FormID, "'", "''")

        ' Most temporary tables number rows from 1, so the 0-based grid index gets +1. Example:
        ' deleting grid index 2 removes GridSrNo 3.
        strSql = "delete from  VchBinItem " &
                 " where  FormID = '" & SqlFormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        ' The delete must run before this renumbering. In the other order, the row moved from 4 to
        ' 3 would be deleted along with the old row 3. Rows numbered 1000 or above are never
        ' renumbered.
        strSql = "UPDATE VchBinItem SET " &
                 " GridSrNo = GridSrNo -1" &
                 " where GridSrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                 "  and GridSrNo < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "delete from  LabourCharges " &
                 " where  FormID = '" & SqlFormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE LabourCharges SET " &
                 " ItemSrno = ItemSrno -1" &
                 " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                 "  and ItemSrno < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)


        strSql = "delete from VchBatchDetails where " &
                 " FormID = '" & SqlFormID & "' and " &
                 "  ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)


        strSql = "UPDATE VchBatchDetails SET " &
                 " ItemSrno = ItemSrno -1" &
                 " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                 "  and ItemSrno < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "delete from VchItemMRPWiseDetails where " &
                " FormID = '" & SqlFormID & "' and " &
                "  ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)


        strSql = "UPDATE VchItemMRPWiseDetails SET " &
                 " ItemSrno = ItemSrno -1" &
                 " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                 "  and ItemSrno < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "delete from VchItemSerialNumer where " &
                 " FormID = '" & SqlFormID & "' and " &
                 "  VchItemSN =  " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "UPDATE VchItemSerialNumer SET " &
                 " VchItemSN = VchItemSN -1" &
                 " where VchItemSN > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                 "  and VchItemSN < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        ' AddFldInfo is keyed by the 0-based grid index itself, with no +1, unlike the
        ' serial-number tables above.
        strSql = "delete from  AddFldInfo " &
                 " where  FormID = '" & SqlFormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE AddFldInfo SET " &
                 " GridRowIndex = GridRowIndex -1" &
                 " where GridRowIndex > " & KpGridW1.Grid.CurrentRow.Index &
                 "  and GridRowIndex < 1000 " &
                 " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "delete from  VchItemParameterDetails " &
                 " where  FormID = '" & SqlFormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE VchItemParameterDetails SET " &
                " ItemSrno = ItemSrno -1" &
                " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                "  and ItemSrno < 1000 " &
                " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        strSql = "delete from  VchJobDetails " &
              " where  FormID = '" & SqlFormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE VchJobDetails SET " &
                " ItemSrno = ItemSrno -1" &
                " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                "  and ItemSrno < 1000 " &
                " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)
        strSql = "delete from  VchItemRef " &
                " where  FormID = '" & SqlFormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)


        strSql = "UPDATE VchItemRef SET " &
                " ItemSrno = ItemSrno -1" &
                " where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                "  and ItemSrno < 1000 " &
                " and FormID = '" & SqlFormID & "'"
        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

        ' The TrackFinishGoods statements have no FormID condition, so the delete and renumber
        ' apply to matching rows of every form in those tables.
        If Me.InventryVchtype = 4 And txtType2.TextBox1.Text = "Against Job Work" Then
            strSql = "delete from  TrackFinishGoods  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1
            rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

            strSql = "UPDATE TrackFinishGoods SET " &
                     " Srno = Srno -1" &
                     " where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                     "  and Srno < 1000 "
            rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)

            strSql = "delete from  TrackFinishGoods2  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1
            rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

            strSql = "UPDATE TrackFinishGoods2 SET " &
                     " Srno = Srno -1" &
                     " where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 &
                     "  and Srno < 1000 "
            rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)
        End If

        ' This runs after AddFldInfo has been renumbered. It therefore loads the extra fields of
        ' the row that has just moved up into the deleted index.
        strSql = " select  *  from AddFldInfo  " &
                 " where  FormID = '" & SqlFormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "  " &
                 " order by SrNo "

        rsTmpItem = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)
        i = 0

        ' Every GridInfo slot from the deleted index to 998 takes the next slot's value. Slot 999
        ' is only read and keeps its old value, which means GridInfo needs at least 1000 entries.
        For i = KpGridW1.Grid.CurrentRow.Index To 1000 - 2
            vchData.GridInfo(i) = vchData.GridInfo(i + 1)
        Next

        i = 0
        ' With no extra-field records, the Info arrays for this index are cleared in both
        ' structures, so no stale entries survive the shift.
        If rsTmpItem.RecordCount = 0 Then
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info = Nothing
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info = Nothing
        End If
        ' A null field value makes CStr or CDbl fail, and that error jumps to Err1. The
        ' MasterStuctures Info array is not resized here, so it must already hold index i.
        Do While Not rsTmpItem.EOF
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber1 = CStr(rsTmpItem.Fields("AddFld1").Value)
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber2 = CStr(rsTmpItem.Fields("AddFld2").Value)
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber3 = CStr(rsTmpItem.Fields("AddFld3").Value)
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).CopyToResult = CDbl(rsTmpItem.Fields("CopyToResult").Value)

            ' The vchData array is grown before each write and always ends one element longer than
            ' the records read. Example: two records leave Info sized 0 to 2, with entries 0 and 1
            ' filled.
            ReDim Preserve vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(0 To i + 1)

            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber1 = CStr(rsTmpItem.Fields("AddFld1").Value)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber2 = CStr(rsTmpItem.Fields("AddFld2").Value)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber3 = CStr(rsTmpItem.Fields("AddFld3").Value)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).CopyToResult = CDbl(rsTmpItem.Fields("CopyToResult").Value)
            i = i + 1
            rsTmpItem.MoveNext()
        Loop
        rsTmpItem.Close()

        ' tran2 and GSTSummary also use the 0-based index as srno. They are cleaned up only after
        ' the extra fields have been reloaded.
        strSql = "delete from tran2 where  FormID = '" & SqlFormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE tran2 SET " &
                " SrNo = SrNo -1" &
                " where SrNo > " & KpGridW1.Grid.CurrentRow.Index &
                "  and SrNo < 1000 " &
                " and FormID = '" & SqlFormID & "'"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "delete from GSTSummary where  FormID = '" & SqlFormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        strSql = "UPDATE GSTSummary SET " &
                " SrNo = SrNo -1" &
                " where SrNo > " & KpGridW1.Grid.CurrentRow.Index &
                "  and SrNo < 1000 " &
                " and FormID = '" & SqlFormID & "'"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        recbillsun(0, 0)

        ' These flags are also reset in the error handler below.
        NewGlobalConstant.WaitAsyncEnterResponse = False
        GlobalConstant.EnterkeyForDllProcess = False
        Exit Sub
' Only the flags are reset here. Deletes and renumbering that already ran stay in the tables, and
' the arrays may already be partly shifted.
Err1:
        NewGlobalConstant.WaitAsyncEnterResponse = False
        GlobalConstant.EnterkeyForDllProcess = False
    End Sub
    ''' <summary>
    ''' The handler reacts only to changes in the main-unit and item-name columns. Edits in any
    ''' other column fall through with no effect.
    ''' </summary>
    Private Sub KpGridConsumed_Grid_CellValueChange(sender As Object, e As DataGridViewCellEventArgs) Handles KpGridConsumed.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_MainUnit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ItmName Then
            GrdTag_SubQty = GrdTag_SubQty
        End If

    End Sub
End Class
