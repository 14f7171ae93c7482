' Finishes a job-work adjustment reference entry: on save it checks the quantities adjusted
' against each reference and, when they pass, writes the grid rows as Method 2 tracking records.
' cmdSave_Click is reached by the Save button, Alt+S or F2. It first validates per-reference
' totals read from vchitemref, then compares the form's total main quantity with the adjusted
' quantity; only when both pass does it call InsertGridMCChanges and close with
' CompInfo.YesNoClick set to 1. InsertGridMCChanges clears earlier Method 2 rows for this FormID
' and item, then for each grid row copies a source TrackFinishGoods record, takes the quantities
' from the grid, and inserts the result into both TrackFinishGoods and TrackFinishGoods2.
' RefCodeList turns a grid cell's comma-separated reference codes into the numeric list used for
' that lookup, and Escape closes the form with YesNoClick 0 and nothing written.
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises a comma-separated list of reference codes into a list of whole numbers for an SQL
    ''' IN clause: each piece is trimmed, blank pieces are dropped and the rest go through CLng, so
    ''' " 12, ,7 " becomes "12,7". A piece that is not numeric makes CLng throw, and an empty or
    ''' all-blank value gives an empty string.
    ''' </summary>
    Private Function RefCodeList(ByVal value As Object) As String
        Dim parts As New List(Of String)
        For Each part As String In Convert.ToString(value).Split(","c)
            If part.Trim() <> "" Then
                ' Going through CLng means only numeric text reaches the query, and invariant
                ' culture keeps the written digits the same on every machine locale.
                parts.Add(CLng(part.Trim()).ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", parts)
    End Function

    ''' <summary>
    ''' Rebuilds this form's Method 2 tracking rows from the grid, one inserted row per grid row in
    ''' each of the two tables.
    ''' </summary>
    Private Sub InsertGridMCChanges()
        ' Any runtime error, including reading fields from an empty recordset, jumps to err1,
        ' which only closes tmpRs; the error is not reported and grid rows after the failing one
        ' are not written.
        On Error GoTo err1
        Dim tmpRs As New ADODB.Recordset, tmpRs1 As New ADODB.Recordset, tmpRs2 As New ADODB.Recordset
        Dim StrQry As String
        Dim SqlString As String, i As Integer
        Dim tmpcol As List(Of NewGlobalConstant.Galaxy), j As Integer, k As Integer, l As Integer
        Dim RefCode As String
        Dim m As Integer
        Dim value As String

        ' Old Method 2 rows for this FormID and item are deleted from both tables first, so saving
        ' the form again replaces its rows rather than adding duplicates.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  TrackFinishGoods where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & "  and Method = 2", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  TrackFinishGoods2 where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & "  and Method = 2", 1)
        For m = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The loop stops at the first row whose RefNo cell is empty, so rows below a blank one
            ' are never written; leaving here skips err1, but the previous row's recordset has
            ' already been closed.
            If KpGridW1.Grid.Rows(m).Cells(GrdTag_RefNo).Value = Nothing Then
                Exit Sub
            End If
            ' Reads the TrackFinishGoods records for the row's reference codes, with five
            ' correlated subqueries bringing the matching FGParameterDetails values in as P1 to P5
            ' by vchcode and item serial number. Only the first record returned is copied below;
            ' if none is returned, reading its fields raises an error and control goes to err1.
            tmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn("select *," & _
                "(select Para1  FROM FGParameterDetails as f where vchcode = t.vchcode  and ItemSrno = t.Srno ) as P1," & _
                "(select Para2  FROM FGParameterDetails as f where vchcode = t.vchcode  and ItemSrno = t.Srno ) as P2," & _
                "(select Para3  FROM FGParameterDetails as f where vchcode = t.vchcode  and ItemSrno = t.Srno ) as P3," & _
                "(select Para4  FROM FGParameterDetails as f where vchcode = t.vchcode  and ItemSrno = t.Srno ) as P4," & _
                "(select Para5  FROM FGParameterDetails as f where vchcode = t.vchcode  and ItemSrno = t.Srno ) as P5" & _
                " from TrackFinishGoods as T where   RefCode in ( " & RefCodeList(KpGridW1.Grid.Rows(m).Cells(GrdTag_RefCode).Value) & ") ", 1)

            ' tmpcol holds column name and value pairs in the order they are written, and both
            ' INSERT statements below are built from it.
            tmpcol = New List(Of NewGlobalConstant.Galaxy)
            tmpcol.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            ' Srno comes from the grid row's item serial number, while vchcode and vchtype are
            ' written as 0 and Method as 2, the Method value the deletes above and the vchitemref
            ' query in cmdSave_Click filter on.
            tmpcol.Add(New NewGlobalConstant.Galaxy("Srno", Val(KpGridW1.Grid.Rows(m).Cells(GrdTag_ItemSrno).Value)))
            tmpcol.Add(New NewGlobalConstant.Galaxy("vchcode", 0))
            ' Dates are formatted as dd-MMM-yyyy and wrapped in # so the value can go into the SQL
            ' text as it stands; CDate fails on a null date and sends control to err1.
            tmpcol.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CDate(tmpRs.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
            tmpcol.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(CDate(tmpRs.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
            tmpcol.Add(New NewGlobalConstant.Galaxy("RecType", tmpRs.Fields("RecType").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("AdjRecType", tmpRs.Fields("AdjRecType").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("SeriesCode", tmpRs.Fields("SeriesCode").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("vchtype", 0))
            tmpcol.Add(New NewGlobalConstant.Galaxy("Method", 2))
            tmpcol.Add(New NewGlobalConstant.Galaxy("ItemCode", tmpRs.Fields("ItemCode").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("ProcessCode", tmpRs.Fields("ProcessCode").Value))
            ' The three quantities come from the grid row, with KP_DoubleValue given 0 as its
            ' second argument, while v4 to v10 and the remaining fields are copied from the source
            ' record.
            tmpcol.Add(New NewGlobalConstant.Galaxy("v1", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(m).Cells(GrdTag_MainQty).Value, 0)))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v2", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(m).Cells(GrdTag_AltQty).Value, 0)))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v3", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(m).Cells(GrdTag_SubQty).Value, 0)))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v4", tmpRs.Fields("v4").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v5", tmpRs.Fields("v5").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v6", tmpRs.Fields("v6").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v7", tmpRs.Fields("v7").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v8", tmpRs.Fields("v8").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v9", tmpRs.Fields("V9").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("v10", tmpRs.Fields("V10").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("JobId", NewGlobalConstant.KP_StringValue(tmpRs.Fields("JobId").Value)))
            tmpcol.Add(New NewGlobalConstant.Galaxy("PartyCode", tmpRs.Fields("PartyCode").Value))
            tmpcol.Add(New NewGlobalConstant.Galaxy("RefCode", tmpRs.Fields("RefCode").Value))
            ' For voucher type 4 with adjust type 29, and for types 11 and 42 with adjust type 28,
            ' the five parameters come from FGParameterDetails (P1 to P5), with a null becoming an
            ' empty string; in every other case they are copied from the source record's own Par1
            ' to Par5 columns.
            If Vchtype = 4 And RectypeAdjustID = 29 Then
                If IsDBNull(tmpRs.Fields("P1").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P1").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P2").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P2").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P3").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P3").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P4").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P4").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P5").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P5").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue("")))
                End If

            ElseIf Vchtype = 11 And RectypeAdjustID = 28 Then
                If IsDBNull(tmpRs.Fields("P1").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P1").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P2").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P2").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P3").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P3").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P4").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P4").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P5").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P5").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue("")))
                End If
            ElseIf Vchtype = 42 And RectypeAdjustID = 28 Then
                If IsDBNull(tmpRs.Fields("P1").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P1").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P2").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P2").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P3").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P3").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P4").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P4").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue("")))
                End If
                If IsDBNull(tmpRs.Fields("P5").Value) = False Then
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue(tmpRs.Fields("P5").Value)))
                Else
                    tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue("")))
                End If
            Else
                tmpcol.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue(tmpRs.Fields("Par1").Value)))
                tmpcol.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue(tmpRs.Fields("Par2").Value)))
                tmpcol.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue(tmpRs.Fields("Par3").Value)))
                tmpcol.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue(tmpRs.Fields("Par4").Value)))
                tmpcol.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue(tmpRs.Fields("Par5").Value)))
            End If
            ' MCCode and TrackJobCard are added only when the source value is not null; when it is
            ' null the column is left out of both INSERT statements.
            If IsDBNull(tmpRs.Fields("MCCode").Value) = False Then
                tmpcol.Add(New NewGlobalConstant.Galaxy("MCCode", tmpRs.Fields("MCCode").Value))
            End If
            If IsDBNull(tmpRs.Fields("TrackJobCard").Value) = False Then
                tmpcol.Add(New NewGlobalConstant.Galaxy("TrackJobCard", NewGlobalConstant.KP_StringValue(tmpRs.Fields("TrackJobCard").Value)))
            End If

            ' Builds the column list and then the values list from the same tmpcol in the same
            ' order, so each value lines up with its column; ColumnValue is appended unchanged, so
            ' every value placed in tmpcol must already be written the way the SQL text needs it,
            ' as the # dates show.
            SqlString = ""
            SqlString = ""
            SqlString = " INSERT INTO TrackFinishGoods ("
            For l = 0 To tmpcol.Count - 1
                If l > 0 Then
                    SqlString = SqlString + ","
                End If

                SqlString = SqlString & tmpcol(l).ColumnName

            Next
            SqlString = SqlString + ") values ( "

            For l = 0 To tmpcol.Count - 1
                If l > 0 Then
                    SqlString = SqlString + ","
                End If

                SqlString = SqlString & tmpcol(l).ColumnValue

            Next
            SqlString = SqlString + " )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlString, 1)
            SqlString = ""
            SqlString = ""
            ' The same columns and values are inserted again into TrackFinishGoods2, so both
            ' tables receive identical Method 2 rows for this form.
            SqlString = " INSERT INTO TrackFinishGoods2 ("
            For l = 0 To tmpcol.Count - 1
                If l > 0 Then
                    SqlString = SqlString + ","
                End If

                SqlString = SqlString & tmpcol(l).ColumnName

            Next
            SqlString = SqlString + ") values ( "

            For l = 0 To tmpcol.Count - 1
                If l > 0 Then
                    SqlString = SqlString + ","
                End If

                SqlString = SqlString & tmpcol(l).ColumnValue

            Next
            SqlString = SqlString + " )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlString, 1)
            ' Closing here frees the recordset before the next grid row reassigns tmpRs.
            tmpRs.Close()
        Next
err1:
        ' Reached both after the loop ends normally and after any error; the state check avoids
        ' closing a recordset the loop has already closed.
        If tmpRs IsNot Nothing AndAlso tmpRs.State <> ADODB.ObjectStateEnum.adStateClosed Then tmpRs.Close()
    End Sub
    ''' <summary>
    ''' Validates the entered adjustment and, only when every check passes, writes the tracking rows
    ''' and closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpRs1 As New ADODB.Recordset
        Dim ItemRecords As String
        Dim ConsignmentQty As Double, AdjustedQty As Double, AdjustmentQty As Double
        tmpRs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Sums the entered MainQty, AltQty and SubQty per reference, item and parameter set for
        ' this form's Method 2 rows in vchitemref, so each group is checked once against the
        ' excess rule.
        tmpRs1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT refcode ,itemcode, sum(MainQty) as MQty, sum(AltQty) as AQty, sum(SubQty) as SQty,Para1,Para2,Para3,Para4,Para5 from vchitemref where FormID = '" & Replace(FormID, "'", "''") & "' and method = 2  group by refcode,itemcode,Para1,Para2,Para3,Para4,Para5 ", 1)
        Do While tmpRs1.EOF = False
            ConsignmentQty = tmpRs1.Fields("MQty").Value
            AdjustedQty = tmpRs1.Fields("AQty").Value
            AdjustmentQty = tmpRs1.Fields("SQty").Value

            ' Record types 17, 21, 2, 5 and 41 skip the per-reference excess check; every other
            ' type checks each group and stops at the first one that CheckVchAdjQty_Excess reports
            ' as excess.
            If RectypeID <> 17 And RectypeID <> 21 And RectypeID <> 2 And RectypeID <> 5 And RectypeID <> 41 Then
                ' The refcode field is trimmed and converted with CLng, the three sums go in as
                ' consignment, adjusted and adjustment quantities in that order, and
                ' MsgRefInformation is the text shown when the check returns True.
                If MasterStuctures.CheckVchAdjQty_Excess(MsgRefInformation, ConsignmentQty, AdjustedQty, AdjustmentQty, Vchcode, CLng(Trim(tmpRs1.Fields("refcode").Value)), Dated, FormID) = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = MsgRefInformation
                    frmMsgOk.ShowDialog(Me)
                    ' Disposing the default frmMsgOk instance after ShowDialog means its next use
                    ' creates a new one.
                    frmMsgOk.Dispose()
                    txtReference.Visible = False
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus()
                    ' The recordset is closed before leaving, and YesNoClick stays 0, so a
                    ' rejected save writes nothing and leaves the form open for correction.
                    tmpRs1.Close()
                    Exit Sub
                End If
            End If
            tmpRs1.MoveNext()
        Loop
        tmpRs1.Close()
        ' Both totals pass through KPQuantityFormat with the configured quantity decimals before
        ' comparing, so they are compared at that precision; a mismatch blocks the save and
        ' nothing is written.
        If (GlobalConstant.KPQuantityFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal) <> GlobalConstant.KPQuantityFormat(tmpItemMainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()

        Else
            ' InsertGridMCChanges handles its own errors, so YesNoClick is set to 1 and the form
            ' closes whenever that call returns.
            Call InsertGridMCChanges()
            CompInfo.YesNoClick = 1
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Escape closes with YesNoClick 0 and no save; Alt+S or F2 runs the same path as the Save
    ''' button, passing the key event arguments on as the click handler's EventArgs.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
            cmdSave_Click(sender, e)
        End If

    End Sub
End Class
