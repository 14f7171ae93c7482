' Fills the job-work material consumption grid from pending job records, either in bulk from a
' job-ID picker dialog or one row at a time from the reference list. Button3 passes the voucher
' context into the picker form and reads the chosen job IDs back from the shared temprefcode. It
' then clears the filled grid rows, queries VchJobDetails for those jobs and this party, and
' writes one row per result with unit names and conversion labels from the item master. The
' RefList Enter handler copies one selected reference into the current row and recomputes wastage
' and grid totals. Both paths call SetJobIDInfo on each row they fill.
Imports ADODB
Imports GALRAZO.NewMasterService
Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form

#Region "Other Functions"

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ii, jj As Integer
        ' The picker receives its context through these fields before it is shown modally, so they
        ' must be set ahead of ShowDialog.
        frmMatConInJobWorkId.Vchcode = Vchcode
        frmMatConInJobWorkId.Master_Code = ItemCode
        frmMatConInJobWorkId.PartyCode = PartyCode
        frmMatConInJobWorkId.Vchtype = Vchtype
        frmMatConInJobWorkId.Rectype = Rectype
        frmMatConInJobWorkId.AdjRectype = AdjRectype
        frmMatConInJobWorkId.ShowDialog()
        ' The picker returns its result through temprefcode rather than a return value. The list
        ' is placed as-is inside the SQL IN clause, so it must already be a comma-separated list
        ' of quoted IDs.
        Dim JobIdList As String = temprefcode
        frmMatConInJobWorkId.Dispose()
        ' The sentinel "'-9999'" and a blank list both leave the grid untouched.
        If JobIdList = "'-9999'" Then
            Exit Sub
        End If
        If Len(Trim(JobIdList)) = 0 Then Exit Sub
        ' Clearing runs from the top and stops at the first row whose first cell is empty, so it
        ' relies on filled rows being contiguous; Len of Nothing is 0.
        For ii = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(ii).Cells(0).Value) = 0 Then
                Exit For
            Else
                For jj = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(ii).Cells(jj).Value = Nothing
                Next
            End If
        Next
        Dim rsJobProcess As New Recordset
        rsJobProcess.CursorLocation = CursorLocationEnum.adUseClient
        Dim i As Integer = 0
        Dim sqlstring As String
        ' One row per item, refcode, job and rectype; tmq, taq and tsq are sums of v3, v8 and v13,
        ' and only groups with a positive v3 sum are kept. dd is the DueDated of one method 1 row
        ' for the same refcode. Ordering by JobId keeps grid rows in job order.
        sqlstring = "SELECT Refcode,JobID,MasterCode1, sum(v3) as tmq,sum(v8) as taq,sum(v13) as tsq,Rectype , (select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd  from VchJobDetails where  JobID in (" & JobIdList & ") and  mastercode2=" & PartyCode & "  group by mastercode1,Refcode,Jobid,rectype having sum(v3) > 0 order by JobId"
        Dim RowCnt As Integer = 0
        Dim RsRowCnt As Integer = 0
        rsJobProcess = C_EQ.RunSqlQueryReturn(sqlstring, 1)
        Try
        ' Row i is written by index without adding rows, so the grid must already hold at least as
        ' many rows as the query returns.
        While Not rsJobProcess.EOF
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value = rsJobProcess.Fields("Refcode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(rsJobProcess.Fields("mastercode1").Value)
            ' The name goes through ListMaster's text box and is turned back into a code with
            ' MasterName2Code(…, 6, 0) before the item master is loaded.
            ListMaster.ListBox1.Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value
            ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
            Dim mi As udtMasterItem
            mi = C_NMS.LoadItemMaster(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), "", False, 0, 9, Nothing, 0)
            ' The unit list is rebuilt for each record, so after the loop it holds only the last
            ' item's units.
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(mi.MainUnit))
            ' A unit is added only when it differs from those already listed; if main, alt and sub
            ' are all the same unit, one entry results.
            If mi.MainUnit <> mi.AltUnit Then txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(mi.AltUnit))
            ' The sub unit is compared with both the alternate unit and the main unit.
            If mi.AltUnit <> mi.SubUnit AndAlso mi.MainUnit <> mi.SubUnit Then txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(mi.SubUnit))
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = mi.Name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PendingQty).Value = KPCurrencyFormat(rsJobProcess.Fields("tmq").Value, 2)
            ' A cleared cell (Nothing) compares equal to 0, so a fresh row gets the pending
            ' quantity as its consumed quantity, while a nonzero value is kept.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConsumedQty).Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConsumedQty).Value = KPCurrencyFormat(rsJobProcess.Fields("tmq").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Remarks).Value = ""
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(rsJobProcess.Fields("tmq").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = "0.00"
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = mi.MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = mi.MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = mi.AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = mi.SubUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(mi.AltConFact, ConfInventoryVij.AltQtyDecimal)
            ' AltConType 0 labels the factor Alt/Main; any other value gives Main/Alt. The Unit
            ' cell holds the main unit name here.
            If mi.AltConType = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(mi.SubConFact, ConfInventoryVij.SubUnitDecimal)
            ' subConType values 0 to 3 select one of four label orders; any other value leaves the
            ' cell as it was.
            If mi.subConType = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            ElseIf mi.subConType = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            ElseIf mi.subConType = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value
            ElseIf mi.subConType = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If
            SetJobIDInfo(i)
            i = i + 1
            rsJobProcess.MoveNext()
        End While
        Finally
            ' The recordset is closed even when a grid write throws partway through the loop.
            If rsJobProcess IsNot Nothing AndAlso rsJobProcess.State = ObjectStateEnum.adStateOpen Then rsJobProcess.Close()
        End Try
    End Sub

#End Region

    Private Sub RefList_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RefList.KeyDown
        If e.KeyCode = Keys.Enter Then

            If RefList.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            ' Tag is a semicolon-separated string. Fields 0, 2, 8 and 9 are used as the job ID,
            ' pending quantity, refcode and rectype, so it must hold at least ten fields.
            If RefList.SelectedItems(0).Tag = Nothing Then
                Exit Sub
            End If
            Dim retVals
            retVals = Split(RefList.SelectedItems(0).Tag, ";")
            RefList.Visible = False
            ' Outside the JobID column, the list is hidden and the row is left unchanged.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobID Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PendingQty).Value = FormatNumber(retVals(2), 2)
                ' Val of blank text is 0, so an empty consumed quantity takes the pending
                ' quantity.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value = FormatNumber(retVals(2), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobID).Value = retVals(0)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refcode).Value = retVals(8)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Rectype).Value = retVals(9)
                SetJobIDInfo(KpGridW1.Grid.CurrentRow.Index)
                ' Wastage quantity is consumed quantity divided by 100, times the percentage: 50
                ' at 4% gives 2.00. The wastage amount is the total amount divided by the consumed
                ' quantity, times the wastage quantity: 1000 / 50 * 2 gives 40.00.
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value / 100) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value, 2)
                End If
                txtRefList.Text = ""
                txtRefList.Visible = False
                RefList.Visible = False
                ' Recalculation runs after all the row's cells are set, so the totals include the
                ' new values.
                RecalculateGrid()
                KpGridW1.Grid.Focus()
            End If

        End If
    End Sub


End Class
