' Keeps the physical stock-taking grid, the form's in-memory line arrays and its per-form
' temporary tables aligned when lines are deleted or inserted, and shows an item's stock balance
' when a cell is left. Row deletion and insertion both shift description values in tmpUdtVchInfo
' and line records in vchData.GridInfo, then renumber rows in temporary tables filtered by FormID
' through C_EQ. Tables keyed by item serial store the one-based row number, while AddFldInfo,
' tran2, PhysicalStkTrack and GSTSummary store the zero-based grid index, and both handlers keep
' that split. Both finish by calling UpdateFormTotalLabel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the current line's data: later lines' descriptions and add-field entries move up one
    ''' slot, the line's rows are deleted from each working table, and the numbering gap they leave
    ''' is closed.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(sender As Object) Handles KpGridW1.Row_DeleteRow

        ' Any runtime error jumps to ERR1 and the handler returns silently; steps already run,
        ' including SQL already sent, stay done.
        On Error GoTo ERR1
        Dim RecPur As ADODB.Recordset
        Dim ii As Integer
        Dim LastRow As Integer
        Dim jj As Integer

        KpGridW1.Focus()
        ' CurrRow is captured once for the array shifts, but the SQL below reads CurrentRow.Index
        ' again each time, so the current row must not move while this handler runs.
        Dim CurrRow As Integer = KpGridW1.Grid.CurrentRow.Index
        LastRow = KpGridW1.Grid.RowCount - 1
        ' Pull each later row's 20 description values one slot down over the deleted row;
        ' ascending order matters because row ii+1 is read before it is itself overwritten on the
        ' next pass. At LastRow the source is the slot just past the grid's last row.
        For ii = CurrRow To LastRow
            For jj = 0 To 19
                tmpUdtVchInfo(ii).ItemDesc(jj).DesciptionValue = tmpUdtVchInfo(ii + 1).ItemDesc(jj).DesciptionValue
            Next
            ' Mirror the shifted descriptions into the line record, ItemDesc index jj feeding
            ' field Desc(jj + 1).
            vchData.GridInfo(ii).Desc1 = tmpUdtVchInfo(ii).ItemDesc(0).DesciptionValue
            vchData.GridInfo(ii).Desc2 = tmpUdtVchInfo(ii).ItemDesc(1).DesciptionValue
            vchData.GridInfo(ii).Desc3 = tmpUdtVchInfo(ii).ItemDesc(2).DesciptionValue
            vchData.GridInfo(ii).Desc4 = tmpUdtVchInfo(ii).ItemDesc(3).DesciptionValue
            vchData.GridInfo(ii).Desc5 = tmpUdtVchInfo(ii).ItemDesc(4).DesciptionValue
            vchData.GridInfo(ii).Desc6 = tmpUdtVchInfo(ii).ItemDesc(5).DesciptionValue
            vchData.GridInfo(ii).Desc7 = tmpUdtVchInfo(ii).ItemDesc(6).DesciptionValue
            vchData.GridInfo(ii).Desc8 = tmpUdtVchInfo(ii).ItemDesc(7).DesciptionValue
            vchData.GridInfo(ii).Desc9 = tmpUdtVchInfo(ii).ItemDesc(8).DesciptionValue
            vchData.GridInfo(ii).Desc10 = tmpUdtVchInfo(ii).ItemDesc(9).DesciptionValue

            vchData.GridInfo(ii).Desc11 = tmpUdtVchInfo(ii).ItemDesc(10).DesciptionValue
            vchData.GridInfo(ii).Desc12 = tmpUdtVchInfo(ii).ItemDesc(11).DesciptionValue
            vchData.GridInfo(ii).Desc13 = tmpUdtVchInfo(ii).ItemDesc(12).DesciptionValue
            vchData.GridInfo(ii).Desc14 = tmpUdtVchInfo(ii).ItemDesc(13).DesciptionValue
            vchData.GridInfo(ii).Desc15 = tmpUdtVchInfo(ii).ItemDesc(14).DesciptionValue
            vchData.GridInfo(ii).Desc16 = tmpUdtVchInfo(ii).ItemDesc(15).DesciptionValue
            vchData.GridInfo(ii).Desc17 = tmpUdtVchInfo(ii).ItemDesc(16).DesciptionValue
            vchData.GridInfo(ii).Desc18 = tmpUdtVchInfo(ii).ItemDesc(17).DesciptionValue

            vchData.GridInfo(ii).Desc19 = tmpUdtVchInfo(ii).ItemDesc(18).DesciptionValue
            vchData.GridInfo(ii).Desc20 = tmpUdtVchInfo(ii).ItemDesc(19).DesciptionValue
        Next
        RecPur = New ADODB.Recordset
        ' Item-serial tables store the one-based serial: deleting grid index 2 removes serial 3,
        ' then serials 4, 5, ... become 3, 4, .... Each delete runs before its renumbering update
        ' so shifted rows never land on a serial still holding the removed line's data.
        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  VchBinItem  where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        ' Only serials below 1000 shift in VchBinItem; the bound differs per table, and
        ' LabourCharges next has none.
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo -1 where GridSrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and GridSrNo < 1000  and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  LabourCharges  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE LabourCharges SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("delete from VchBatchDetails where  FormID = '" & FormID & "' and   ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("delete from VchItemMRPWiseDetails where  FormID = '" & FormID & "' and   ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemMRPWiseDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " &
                                         KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("delete from VchItemSerialNumer where  FormID = '" & FormID & "' and   VchItemSN =  " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN -1 where VchItemSN > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and VchItemSN < 1000  and FormID = '" & FormID & "'", 1)

        ' AddFldInfo is keyed by the zero-based grid index, so deleting index 2 removes
        ' GridRowIndex 2 and moves 3, 4, ... down to 2, 3, ....
        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex -1 where GridRowIndex > " & KpGridW1.Grid.CurrentRow.Index & "  and GridRowIndex < 1000  and FormID = '" & FormID & "'", 1)

        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  VchItemParameterDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  VchJobDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)
        RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "     and FormID = '" & FormID & "'", 1)


        ' Job-work tracking is renumbered only for voucher type 4 with "Against Job Work" chosen;
        ' these two tables are matched on Srno alone, with no FormID filter.
        If InventryVchtype = 4 And txtType2.TextBox1.Text = "Against Job Work" Then
            RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  TrackFinishGoods  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
            RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods SET  Srno = Srno -1 where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ", 1)

            RecPur = C_EQ.RunTmpSqlQueryExecute("delete from  TrackFinishGoods2  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
            RecPur = C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods2 SET  Srno = Srno -1 where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ", 1)
        End If


        ' Move each later row's in-memory add-field entries one row up, as for the descriptions.
        For ii = CurrRow To LastRow
            udtAddFieldMultiple_Details(ii) = udtAddFieldMultiple_Details(ii + 1)
            vchData.GridInfo(ii).udtAddFieldMultiple = vchData.GridInfo(ii + 1).udtAddFieldMultiple
        Next
        ' After the renumbering, GridRowIndex equal to the current index holds the entries that
        ' belonged to the following line; reload them into both in-memory copies in SrNo order,
        ' clearing Info when there are none.
        RecPur = C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo   where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "   order by SrNo ", 1)
        ii = 0
        If RecPur.RecordCount = 0 Then
            udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info = Nothing
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info = Nothing
        End If
        ' Info(ii) is written without a ReDim, so Info must already hold at least as many slots as
        ' the rows read.
        Do While Not RecPur.EOF
            udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber1 = RecPur.Fields("AddFld1").Value
            udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber2 = RecPur.Fields("AddFld2").Value
            udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber3 = RecPur.Fields("AddFld3").Value
            udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).CopyToResult = RecPur.Fields("CopyToResult").Value

            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber1 = RecPur.Fields("AddFld1").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber2 = RecPur.Fields("AddFld2").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber3 = RecPur.Fields("AddFld3").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).CopyToResult = RecPur.Fields("CopyToResult").Value
            ii = ii + 1
            RecPur.MoveNext()
        Loop
        RecPur.Close()

        ' tran2, PhysicalStkTrack and GSTSummary also use the zero-based index, matching
        ' AddFldInfo.
        C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000  and FormID = '" & FormID & "'", 1)


        C_EQ.RunTmpSqlQueryExecute("delete from PhysicalStkTrack where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE PhysicalStkTrack SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "    and FormID = '" & FormID & "'", 1)

        C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000  and FormID = '" & FormID & "'", 1)

        ' Recompute totals after the line is gone, then clear the two Enter-related flags.
        UpdateFormTotalLabel()
        WaitAsyncEnterResponse = False
        EnterkeyForDllProcess = False
        Exit Sub
ERR1:
    End Sub

    ''' <summary>
    ''' The reverse of Row_DeleteRow. The grid has already opened a blank row at the current index,
    ''' so the line data and every working row keyed to this line or later move down by one: the
    ''' one-based item serials above the index, the zero-based row numbers from it.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        On Error GoTo ERR1
        Dim CurrRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim ii, jj As Integer
        ' A form with no lines yet gets 1000 line slots, indices 0 to 999, matching the < 1000
        ' bound on the renumbering below.
        If vchData.GridInfo Is Nothing Then ReDim vchData.GridInfo(999)
        ' Walk from the top slot down so each row is copied to the next index before its own
        ' source is overwritten; whatever was in the slot at UBound is dropped. tmpUdtVchInfo must
        ' have at least as many slots as vchData.GridInfo.
        For ii = UBound(vchData.GridInfo) To CurrRow + 1 Step -1
            For jj = 0 To 19
                tmpUdtVchInfo(ii).ItemDesc(jj).DesciptionValue = tmpUdtVchInfo(ii - 1).ItemDesc(jj).DesciptionValue
            Next
            vchData.GridInfo(ii) = vchData.GridInfo(ii - 1)
        Next
        For jj = 0 To 19
            ' The opened row starts with blank descriptions and an empty line record.
            tmpUdtVchInfo(CurrRow).ItemDesc(jj).DesciptionValue = ""
        Next
        vchData.GridInfo(CurrRow) = Nothing
        ' Each entry is "table column". Serial columns are one-based, so > CurrRow moves the
        ' serial of the current line and every later one: inserting at index 2 turns serials 3, 4,
        ' ... into 4, 5, ....
        For Each Tbl As String In New String() {"VchBinItem GridSrNo", "LabourCharges ItemSrno", "VchBatchDetails ItemSrno", "VchItemMRPWiseDetails ItemSrno", "VchItemSerialNumer VchItemSN", "VchItemParameterDetails ItemSrno", "VchJobDetails ItemSrno", "VchItemRef ItemSrno"}
            Dim Col As String = Split(Tbl)(1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE " & Split(Tbl)(0) & " SET " & Col & " = " & Col & " + 1 where " & Col & " > " & CurrRow & " and " & Col & " < 1000 and FormID = '" & FormID & "'", 1)
        Next
        ' Zero-based columns use >= CurrRow: inserting at index 2 turns rows 2, 3, ... into 3, 4,
        ' ..., leaving index 2 free for the new line.
        For Each Tbl As String In New String() {"AddFldInfo GridRowIndex", "tran2 SrNo", "PhysicalStkTrack SrNo", "GSTSummary SrNo"}
            Dim Col As String = Split(Tbl)(1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE " & Split(Tbl)(0) & " SET " & Col & " = " & Col & " + 1 where " & Col & " >= " & CurrRow & " and " & Col & " < 1000 and FormID = '" & FormID & "'", 1)
        Next
        UpdateFormTotalLabel()
ERR1:
    End Sub

    ''' <summary>
    ''' On leaving any cell, refresh vchData's material centre code and voucher date from the header
    ''' fields, then look up the current line's item balance at that centre and date and show its
    ''' StkBalanceString in lblStk. Any runtime error skips to ERR1 and leaves lblStk unchanged,
    ''' though MatCent and VchDate may already be updated.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As EventArgs) Handles KpGridW1.RowCol_CellLeave
        On Error GoTo ERR1
        Dim ClStk As GALRAZO.MasterService.udtStkBalance
        vchData.MatCent = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
        vchData.VchDate = txtDateNepali.TextDateBefore
        ClStk = C_MS.GetStk_Balance(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0), C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
        lblStk.Visible = True
        lblStk.Text = ClStk.StkBalanceString
ERR1:
    End Sub

    ''' <summary>
    ''' As an Async Sub, this returns to the grid once the await begins, so code that raised the
    ''' event does not wait for the item settings to load.
    ''' </summary>
    Private Async Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        ' The grid hands every key on as RowColEnter; only Enter is this handler's.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Await LoadNewItemSetting_Task_ixdatixAsync(-1)
    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub
    ''' <summary>
    ''' Focusing the number box clears EnterKey_NotValid and raises the control above overlapping
    ''' siblings.
    ''' </summary>
    Private Sub txtNumber_Text_GotFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_GotFocus
        EnterKey_NotValid = False
        txtNumber.BringToFront()
    End Sub


End Class
