' Writes one job-work detail row into VchJobDetails for one voucher grid line. It comes in two
' variants: a material receipt and a job work transfer. Each method takes a zero-based grid index
' and deletes any method 1 row for that line under the current FormID. It then inserts a bare key
' row (ItemSrNo = index + 1, SrNo = 1) and fills it with one UPDATE built from column/value pairs.
' The values come from the form's shared voucher state (ModVchCode, InventryVchtype, vchData and
' its GridInfo entry), the job text boxes and any matching VchItemParameterDetails row. The two
' variants write the same columns and differ in ProcessID, the party in MasterCode2 and RecType.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records grid line ItemSrno as a material receipt (RecType 803). ItemSrno is the zero-based
    ''' index into vchData.GridInfo, and the stored ItemSrNo is one higher, so grid row 0 is saved
    ''' as ItemSrNo 1. The key (FormID, method 1, ItemSrNo, SrNo 1) must match across the delete,
    ''' insert and update below, or the update will miss the new row.
    ''' </summary>
    Private Sub jobWorkSave_MaterialReceipt(ByRef ItemSrno As Integer)
        Dim dts11 As ADODB.Recordset
        Dim dts12 As ADODB.Recordset
        Dim dts13 As ADODB.Recordset
        Dim strSQLQuery As String
        Dim qryData As List(Of NewGlobalConstant.Galaxy)
        dts11 = New ADODB.Recordset
        dts12 = New ADODB.Recordset
        dts13 = New ADODB.Recordset

        ' Clears every method 1 row for this line first, so saving the same line again replaces
        ' its detail instead of adding a second row.
        C_EQ.RunTmpSqlQueryExecute("delete  from VchJobDetails where   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & "", 1)
        ' Right after the delete, this lookup normally finds nothing for the key, so the insert
        ' below runs and creates a fresh row.
        dts11 = C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "", 1)
        If dts11.RecordCount = 0 Then
            ' Only the key columns are inserted here. All other columns are set by the UPDATE at
            ' the end, which depends on this row existing.
            strSQLQuery = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) " &
                      "VALUES " &
                      " ('" & FormID & "'," &
                      "" & ItemSrno + 1 & "," &
                      "" & 1 & "," &
                      "" & 1 & " )"
            dts11 = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
        End If

        ' Collects column name/value pairs that later become the SET list. Each value is joined
        ' into the statement text as given, which is why text values go through KP_StringValue and
        ' the date is wrapped here.
        qryData = New List(Of NewGlobalConstant.Galaxy)()
        qryData.Add(New NewGlobalConstant.Galaxy("VchCode", NewGlobalConstant.KP_LongValue(ModVchCode)))
        qryData.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
        qryData.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
        qryData.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
        qryData.Add(New NewGlobalConstant.Galaxy("JobID", NewGlobalConstant.KP_StringValue(txtJobID.TextBox1.Text)))
        qryData.Add(New NewGlobalConstant.Galaxy("SrNo", 1))
        qryData.Add(New NewGlobalConstant.Galaxy("Method", 1))
        ' The due date is formatted as dd-MMM-yyyy and enclosed in # delimiters to form a date
        ' literal in the SQL text.
        qryData.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
        ' ProcessID is looked up from the process name typed in txtJobProcess. The transfer
        ' variant writes a fixed code instead.
        qryData.Add(New NewGlobalConstant.Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
        qryData.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(0)))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))
        ' Quantities are stored as absolute values, and v15 (main quantity times main-unit list
        ' price) gets the same sign flip. For example, MainQty -5 and ListPriceMU 20 give v1 = 5
        ' and v15 = 100. With MainQty 5 the values are the same.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v1", (vchData.GridInfo(ItemSrno).MainQty * -1)))
            qryData.Add(New NewGlobalConstant.Galaxy("v15", (vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
            qryData.Add(New NewGlobalConstant.Galaxy("v15", (vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU)))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
        ' v3 repeats the absolute main quantity placed in v1, paired with the main unit in v4.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v3", (vchData.GridInfo(ItemSrno).MainQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
        qryData.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
        qryData.Add(New NewGlobalConstant.Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
        qryData.Add(New NewGlobalConstant.Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
        ' The alternate quantity (v8) and sub quantity (v13) are also made non-negative. The
        ' units, list prices and conversion values next to them are copied with their sign
        ' unchanged.
        If vchData.GridInfo(ItemSrno).AltQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v8", (vchData.GridInfo(ItemSrno).AltQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
        qryData.Add(New NewGlobalConstant.Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
        qryData.Add(New NewGlobalConstant.Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
        qryData.Add(New NewGlobalConstant.Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
        If vchData.GridInfo(ItemSrno).SubQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v13", (vchData.GridInfo(ItemSrno).SubQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
        ' v16, v17, v18 and v20 are written as zero, and Remarks is written as an empty string.
        qryData.Add(New NewGlobalConstant.Galaxy("v16", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v17", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v18", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
        qryData.Add(New NewGlobalConstant.Galaxy("v20", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue("")))
        qryData.Add(New NewGlobalConstant.Galaxy("RecType", 803))

        ' Reads the item parameters saved for the same FormID and grid line, if any exist.
        dts13 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & "", 1)
        If dts13.RecordCount = 0 Then
            ' With no parameter row, Para1 to Para5 are written as empty strings. This means an
            ' earlier value is never left in place.
            qryData.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue("")))
        Else
            ' When parameter rows exist, only the recordset's current record, the first one
            ' returned, supplies Para1 to Para5.
            qryData.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(dts13.Fields("Para1").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(dts13.Fields("Para2").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(dts13.Fields("Para3").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(dts13.Fields("Para4").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(dts13.Fields("Para5").Value)))
        End If

        ' Builds "UPDATE VchJobDetails set col = value, col = value, ..." from the pairs, in the
        ' order they were added.
        strSQLQuery = ""
        strSQLQuery = strSQLQuery + "UPDATE VchJobDetails set "
        ' A comma is placed before every pair except the first, so n pairs produce n-1 separators.
        For i As Integer = 0 To qryData.Count - 1
            If i > 0 Then
                strSQLQuery = strSQLQuery + ","
            End If
            strSQLQuery = strSQLQuery + qryData.Item(i).ColumnName & " = " & qryData.Item(i).ColumnValue
        Next
        ' The WHERE clause repeats the key used by the insert, so the update reaches exactly the
        ' row created above.
        strSQLQuery = strSQLQuery + " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "  and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
        dts13.Close()
    End Sub

    ''' <summary>
    ''' Records grid line ItemSrno as a job work transfer (RecType 801). It uses the same delete,
    ''' insert-key-row, then UPDATE sequence and the same key as the material receipt variant. The
    ''' 0-based index is again stored as ItemSrNo = ItemSrno + 1.
    ''' </summary>
    Private Sub jobWorkSave_JobWorkTransfer(ByRef ItemSrno As Integer)
        Dim dts11 As ADODB.Recordset
        Dim dts12 As ADODB.Recordset
        Dim dts13 As ADODB.Recordset
        Dim strSQLQuery As String
        Dim qryData As List(Of NewGlobalConstant.Galaxy)
        dts11 = New ADODB.Recordset
        dts12 = New ADODB.Recordset
        dts13 = New ADODB.Recordset

        ' Removes any earlier method 1 rows for this line. Because both variants use method 1 and
        ' the same ItemSrNo, saving one variant replaces a row written by the other.
        C_EQ.RunTmpSqlQueryExecute("delete  from VchJobDetails where   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & "", 1)
        dts11 = C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "", 1)
        ' After the delete this check normally finds no row, so a key-only row is inserted for the
        ' UPDATE below to fill.
        If dts11.RecordCount = 0 Then
            strSQLQuery = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) " &
                      "VALUES " &
                      " ('" & FormID & "'," &
                      "" & ItemSrno + 1 & "," &
                      "" & 1 & "," &
                      "" & 1 & " )"
            dts11 = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
        End If

        qryData = New List(Of NewGlobalConstant.Galaxy)()
        qryData.Add(New NewGlobalConstant.Galaxy("VchCode", NewGlobalConstant.KP_LongValue(ModVchCode)))
        qryData.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
        qryData.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
        qryData.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
        qryData.Add(New NewGlobalConstant.Galaxy("JobID", NewGlobalConstant.KP_StringValue(txtJobID.TextBox1.Text)))
        qryData.Add(New NewGlobalConstant.Galaxy("SrNo", 1))
        qryData.Add(New NewGlobalConstant.Galaxy("Method", 1))
        qryData.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
        ' ProcessID is a fixed code here, not a lookup from txtJobProcess.
        qryData.Add(New NewGlobalConstant.Galaxy("ProcessID", 1443))
        qryData.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(0)))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        ' The party in MasterCode2 comes from vchData.Party2, where the material receipt variant
        ' uses vchData.Party.
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party2))
        qryData.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))
        ' v1 holds the absolute main quantity, as in the material receipt variant.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v1", (vchData.GridInfo(ItemSrno).MainQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
        ' v15 is added in this branch instead of next to v1. Its value and sign rule are the same:
        ' MainQty -3 and ListPriceMU 10 store v3 = 3 and v15 = 30.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v3", (vchData.GridInfo(ItemSrno).MainQty * -1)))
            qryData.Add(New NewGlobalConstant.Galaxy("v15", (vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
            qryData.Add(New NewGlobalConstant.Galaxy("v15", (vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU)))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
        qryData.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
        qryData.Add(New NewGlobalConstant.Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
        qryData.Add(New NewGlobalConstant.Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
        ' The alternate and sub quantities are made non-negative, while their units, prices and
        ' conversion values are copied as they are.
        If vchData.GridInfo(ItemSrno).AltQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v8", (vchData.GridInfo(ItemSrno).AltQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
        qryData.Add(New NewGlobalConstant.Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
        qryData.Add(New NewGlobalConstant.Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
        qryData.Add(New NewGlobalConstant.Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
        If vchData.GridInfo(ItemSrno).SubQty < 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("v13", (vchData.GridInfo(ItemSrno).SubQty * -1)))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
        End If
        qryData.Add(New NewGlobalConstant.Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
        qryData.Add(New NewGlobalConstant.Galaxy("v16", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v17", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v18", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
        qryData.Add(New NewGlobalConstant.Galaxy("v20", 0))
        qryData.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue("")))
        ' RecType 801 marks this row as the transfer variant, where the receipt variant writes
        ' 803.
        qryData.Add(New NewGlobalConstant.Galaxy("RecType", 801))

        ' Item parameters for this FormID and line fill Para1 to Para5 from the first matching
        ' record, or become empty strings when no record exists.
        dts13 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & "", 1)
        If dts13.RecordCount = 0 Then
            qryData.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue("")))
            qryData.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue("")))
        Else
            qryData.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(dts13.Fields("Para1").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(dts13.Fields("Para2").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(dts13.Fields("Para3").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(dts13.Fields("Para4").Value)))
            qryData.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(dts13.Fields("Para5").Value)))
        End If

        strSQLQuery = ""
        strSQLQuery = strSQLQuery + "UPDATE VchJobDetails set "
        ' Joins the pairs into one SET list, with a comma before each pair after the first.
        For i As Integer = 0 To qryData.Count - 1
            If i > 0 Then
                strSQLQuery = strSQLQuery + ","
            End If
            strSQLQuery = strSQLQuery + qryData.Item(i).ColumnName & " = " & qryData.Item(i).ColumnValue
        Next
        ' Targets the row inserted above by the same FormID, method 1, ItemSrNo and SrNo 1 key.
        strSQLQuery = strSQLQuery + " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "  and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
    End Sub

End Class
