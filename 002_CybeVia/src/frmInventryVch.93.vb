' Writes one job-work row into VchJobDetails for a single voucher grid line, keyed by FormID,
' Method 1, SrNo 1 and ItemSrNo (the zero-based grid index plus one). Each method removes the
' line's Method-1 rows, checks for the key row and inserts it if absent, then fills every other
' column with one UPDATE built from a list of Galaxy column/value pairs. The pairs come from
' vchData.GridInfo at the given index, the job text boxes, module-level voucher values and up to
' five parameter strings read from VchItemParameterDetails. The material-receipt and
' job-work-transfer methods differ only in ProcessID, the party column, the RecType value and
' where v15 is added.
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a RecType 803 row: ProcessID is looked up from the process name in txtJobProcess, and
    ''' MasterCode2 is vchData.Party. ItemSrno is the zero-based grid index and is only read, never
    ''' changed.
    ''' </summary>
    Private Sub jobWorkSave_MaterialReceipt(ByRef ItemSrno As Integer)
        Dim strQ As String = ""
        Dim RecJC As New ADODB.Recordset
        Dim RecJD As New ADODB.Recordset
        Dim RecPara As New ADODB.Recordset
        ' Removes the existing Method-1 rows for this grid line in this form, so a repeated save
        ' leaves one row rather than stacking duplicates.
        strQ = "delete  from VchJobDetails where" & _
          "   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & ""
        C_EQ.RunTmpSqlQueryExecute(strQ, 1)

        strQ = "Select * from VchJobDetails where" & _
          "  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & ""
        RecJD = C_EQ.RunTmpSqlQueryReturn(strQ, 1)
        ' The UPDATE further down changes only rows that already exist, so the key row (FormID,
        ' ItemSrNo, SrNo 1, Method 1) has to be present before the column values are written.
        If RecJD.RecordCount = 0 Then
            strQ = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
            strQ = strQ & " ('" & FormID & "'," & ItemSrno + 1 & "," & 1 & ",1 )"
            RecJD = C_EQ.RunTmpSqlQueryExecute(strQ, 1)
        End If

        ' Each Galaxy pairs a column name with a value that is pasted into the SQL text unchanged,
        ' so every value must already be in literal form; string columns go through KP_StringValue
        ' before they are added.
        Dim RowCols As List(Of Galaxy) = New List(Of Galaxy)
        RowCols.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
        RowCols.Add(New Galaxy("VchType", InventryVchtype))
        RowCols.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        RowCols.Add(New Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
        RowCols.Add(New Galaxy("ItemSrNo", ItemSrno + 1))
        RowCols.Add(New Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
        RowCols.Add(New Galaxy("SrNo", 1))
        RowCols.Add(New Galaxy("Method", 1))
        ' The due date is formatted as dd-MMM-yyyy and wrapped in # characters, which makes it a
        ' date literal in the SQL text rather than a quoted string.
        RowCols.Add(New Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
        RowCols.Add(New Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
        RowCols.Add(New Galaxy("RefCode", KP_LongValue(0)))
        RowCols.Add(New Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        RowCols.Add(New Galaxy("MasterCode2", vchData.Party))
        RowCols.Add(New Galaxy("MasterCode3", 0))
        ' Quantities are stored as magnitudes. For example, MainQty -5 with ListPriceMU 20 gives
        ' v1 = 5 and v15 = -5 × 20 × -1 = 100, so a negative line stores the same positive amount
        ' as a positive one.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            RowCols.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
            RowCols.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
        Else
            RowCols.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
            RowCols.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU))
        End If

        RowCols.Add(New Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            RowCols.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty * -1))
        Else
            RowCols.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
        End If

        RowCols.Add(New Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
        RowCols.Add(New Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
        RowCols.Add(New Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
        RowCols.Add(New Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
        ' The alternate quantity (v8) and the sub quantity (v13) get the same sign-stripping as
        ' the main quantity. Their unit prices, ListPriceAU in v10 and ListPriceSU in v19, are
        ' stored unchanged.
        If vchData.GridInfo(ItemSrno).AltQty < 0 Then
            RowCols.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty * -1))
        Else
            RowCols.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
        End If

        RowCols.Add(New Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
        RowCols.Add(New Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
        RowCols.Add(New Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
        RowCols.Add(New Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
        If vchData.GridInfo(ItemSrno).SubQty < 0 Then
            RowCols.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty * -1))
        Else
            RowCols.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
        End If

        RowCols.Add(New Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
        ' The columns v16, v17, v18 and v20 are set to zero on every save, and Remarks is set from
        ' an empty string, so any earlier content in them is replaced.
        RowCols.Add(New Galaxy("v16", 0))
        RowCols.Add(New Galaxy("v17", 0))
        RowCols.Add(New Galaxy("v18", 0))
        RowCols.Add(New Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
        RowCols.Add(New Galaxy("v20", 0))
        RowCols.Add(New Galaxy("Remarks", KP_StringValue("")))
        RowCols.Add(New Galaxy("RecType", 803))


        ' Parameter values are matched only by FormID and ItemSrNo, with no method or SrNo filter.
        ' When several rows match, the Fields reads below take the first row the recordset
        ' returns.
        strQ = "Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & ""
        RecPara = C_EQ.RunTmpSqlQueryReturn(strQ, 1)
        ' When the line has no parameter row, Para1 through Para5 are still included, built from
        ' empty strings, so the UPDATE writes all five columns in either case.
        If RecPara.RecordCount = 0 Then
            RowCols.Add(New Galaxy("Para1", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para2", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para3", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para4", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para5", KP_StringValue("")))
        Else
            RowCols.Add(New Galaxy("Para1", KP_StringValue(RecPara.Fields("Para1").Value)))
            RowCols.Add(New Galaxy("Para2", KP_StringValue(RecPara.Fields("Para2").Value)))
            RowCols.Add(New Galaxy("Para3", KP_StringValue(RecPara.Fields("Para3").Value)))
            RowCols.Add(New Galaxy("Para4", KP_StringValue(RecPara.Fields("Para4").Value)))
            RowCols.Add(New Galaxy("Para5", KP_StringValue(RecPara.Fields("Para5").Value)))
        End If
        strQ = ""
        strQ = strQ + "UPDATE VchJobDetails set "
        ' Produces "col1 = val1,col2 = val2,..." by placing a comma before every pair except the
        ' first, so the list order is the order of the SET clause.
        For I As Integer = 0 To RowCols.Count - 1
            With RowCols(I)
                If I > 0 Then strQ = strQ + ","
                strQ = strQ & .ColumnName & " = " & .ColumnValue & ""
            End With
        Next
        ' The WHERE clause uses the same key as the delete and insert above, so the UPDATE reaches
        ' exactly the row created for this grid line.
        strQ = strQ + " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "  and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(strQ, 1)
        RecPara.Close()
    End Sub
    ''' <summary>
    ''' Same sequence as the material-receipt save, but it writes RecType 801, a fixed ProcessID,
    ''' and vchData.Party2 in MasterCode2. It adds v15 next to v3 rather than next to v1; because
    ''' columns are set by name, that changes only the order of the SET clause, not the values
    ''' written.
    ''' </summary>
    Private Sub jobWorkSave_JobWorkTransfer(ByRef ItemSrno As Integer)
        Dim strQ As String = ""
        Dim RecJC As New ADODB.Recordset
        Dim RecJD As New ADODB.Recordset
        Dim RecPara As New ADODB.Recordset
        ' Clears this line's Method-1 rows first so the insert below starts from a single fresh
        ' key row.
        strQ = "delete  from VchJobDetails where" & _
           "   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & ""
        C_EQ.RunTmpSqlQueryExecute(strQ, 1)

        strQ = "Select * from VchJobDetails where" & _
       "  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & ""
        RecJD = C_EQ.RunTmpSqlQueryReturn(strQ, 1)
        ' The row is inserted only when the check finds none, which guarantees that the UPDATE
        ' below has a row to change.
        If RecJD.RecordCount = 0 Then
            strQ = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
            strQ = strQ & " ('" & FormID & "'," & ItemSrno + 1 & "," & 1 & ",1 )"
            RecJD = C_EQ.RunTmpSqlQueryExecute(strQ, 1)
        End If

        Dim RowCols As List(Of Galaxy) = New List(Of Galaxy)
        RowCols.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
        RowCols.Add(New Galaxy("VchType", InventryVchtype))
        RowCols.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        RowCols.Add(New Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
        RowCols.Add(New Galaxy("ItemSrNo", ItemSrno + 1))
        RowCols.Add(New Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
        RowCols.Add(New Galaxy("SrNo", 1))
        RowCols.Add(New Galaxy("Method", 1))
        RowCols.Add(New Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
        ' The ProcessID here is a fixed number and is not read from txtJobProcess, so the text box
        ' has no effect on transfer rows.
        RowCols.Add(New Galaxy("ProcessID", 1443))
        RowCols.Add(New Galaxy("RefCode", KP_LongValue(0)))
        RowCols.Add(New Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        ' This row records the second party of the voucher, whereas the material-receipt row
        ' records vchData.Party in the same column.
        RowCols.Add(New Galaxy("MasterCode2", vchData.Party2))
        RowCols.Add(New Galaxy("MasterCode3", 0))
        ' v1 gets the absolute main quantity. The matching amount v15 is computed in the next sign
        ' test and has the same magnitude as in the receipt method, for example quantity -3 at
        ' price 10 gives v1 = 3 and v15 = 30.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            RowCols.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
        Else
            RowCols.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
        End If

        RowCols.Add(New Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            RowCols.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty * -1))
            RowCols.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
        Else
            RowCols.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
            RowCols.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU))
        End If

        RowCols.Add(New Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
        RowCols.Add(New Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
        RowCols.Add(New Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
        RowCols.Add(New Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
        If vchData.GridInfo(ItemSrno).AltQty < 0 Then
            RowCols.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty * -1))
        Else
            RowCols.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
        End If

        RowCols.Add(New Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
        RowCols.Add(New Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
        RowCols.Add(New Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
        RowCols.Add(New Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
        If vchData.GridInfo(ItemSrno).SubQty < 0 Then
            RowCols.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty * -1))
        Else
            RowCols.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
        End If

        RowCols.Add(New Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
        RowCols.Add(New Galaxy("v16", 0))
        RowCols.Add(New Galaxy("v17", 0))
        RowCols.Add(New Galaxy("v18", 0))
        RowCols.Add(New Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
        RowCols.Add(New Galaxy("v20", 0))
        RowCols.Add(New Galaxy("Remarks", KP_StringValue("")))
        ' The RecType value is the only stored column, apart from ProcessID and MasterCode2, that
        ' tells a transfer row apart from a receipt row under the same FormID/ItemSrNo key.
        RowCols.Add(New Galaxy("RecType", 801))


        ' Uses the same lookup as the receipt save, and falls back to five values built from empty
        ' strings when the line has no parameter row.
        strQ = "Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & ""
        RecPara = C_EQ.RunTmpSqlQueryReturn(strQ, 1)
        If RecPara.RecordCount = 0 Then
            RowCols.Add(New Galaxy("Para1", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para2", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para3", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para4", KP_StringValue("")))
            RowCols.Add(New Galaxy("Para5", KP_StringValue("")))
        Else
            RowCols.Add(New Galaxy("Para1", KP_StringValue(RecPara.Fields("Para1").Value)))
            RowCols.Add(New Galaxy("Para2", KP_StringValue(RecPara.Fields("Para2").Value)))
            RowCols.Add(New Galaxy("Para3", KP_StringValue(RecPara.Fields("Para3").Value)))
            RowCols.Add(New Galaxy("Para4", KP_StringValue(RecPara.Fields("Para4").Value)))
            RowCols.Add(New Galaxy("Para5", KP_StringValue(RecPara.Fields("Para5").Value)))
        End If
        strQ = ""
        strQ = strQ + "UPDATE VchJobDetails set "
        ' The columns join in list order with commas between pairs. The resulting text is executed
        ' as a single statement, so one bad value makes the whole UPDATE fail.
        For I As Integer = 0 To RowCols.Count - 1
            With RowCols(I)
                If I > 0 Then strQ = strQ + ","
                strQ = strQ & .ColumnName & " = " & .ColumnValue & ""
            End With
        Next
        ' Matches the row inserted above by Method 1, ItemSrNo (index + 1), SrNo 1 and FormID.
        strQ = strQ + " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "  and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(strQ, 1)
    End Sub

End Class
