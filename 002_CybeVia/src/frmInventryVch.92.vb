' Writes the job-work rows of a delivery note for one voucher item into the VchJobDetails table.
' The rows are keyed by FormID, method 1 and the one-based item serial number. The method first
' clears that item's method-1 rows, then reads VchItemParameterDetails. With no parameter rows it
' writes a single row with SrNo 1; otherwise it writes one row per parameter row, numbering SrNo
' from 1. Each row is first inserted with only its key columns, then filled by one UPDATE built
' from a list of column-name and value pairs. The values come from vchData, form fields such as
' the job ID, due date and process, and the parameter row, with quantities stored as absolute
' values.
Imports GALRAZO.InventryVoucherUDT
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Collections.Generic
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42376 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
    'ONLY FOR CLASS VARIABLES DECLRATION 

    Private Sub jobWorkSave_DeliveryNotes(ByRef ItemSrno As Integer)
        Dim RstJob As ADODB.Recordset = New ADODB.Recordset
        Dim RstMaxSrno As ADODB.Recordset = New ADODB.Recordset
        Dim RstVchItemParam As ADODB.Recordset = New ADODB.Recordset
        ' i is the SrNo written to each job row. It stays 1 when the item has no parameter rows,
        ' and otherwise counts up by one per parameter row.
        Dim i As Integer
        Dim sql As String
        Dim n As Integer
        i = 1

        ' ItemSrno is a zero-based index into vchData.GridInfo, but the tables store ItemSrno + 1.
        ' For ItemSrno = 0, GridInfo(0) is read and rows with ItemSrNo = 1 are deleted and
        ' rewritten. ItemSrno itself is not changed here despite being ByRef. Clearing the
        ' method-1 rows first means a re-save does not leave rows from an earlier, longer
        ' parameter list.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete  from VchJobDetails where   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & "", 1)
        ' The count of parameter rows picks the branch. None gives one job row built from the grid
        ' line's quantities; any gives one job row per parameter row, built from that row's
        ' quantities.
        RstVchItemParam = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & "", 1)
        If RstVchItemParam.RecordCount = 0 Then

            ' The UPDATE below changes only existing rows. This check and insert make sure a row
            ' with this FormID, ItemSrNo, SrNo and method 1 exists before it is filled.
            RstJob = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & i & "", 1)

            If RstJob.RecordCount = 0 Then

                sql = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
                sql = sql + " ('" & FormID & "'," & (ItemSrno + 1) & "," & i & ",1 )"

                RstJob = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sql, 1)
            End If

            ' Each entry pairs a VchJobDetails column name with the text placed after its equals
            ' sign in the UPDATE. The list order becomes the column order in the statement.
            Dim Galaxy As New List(Of NewGlobalConstant.Galaxy)
            Galaxy.Add(New NewGlobalConstant.Galaxy("VchCode", NewGlobalConstant.KP_LongValue(ModVchCode)))
            Galaxy.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
            Galaxy.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))
            Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
            Galaxy.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
            Galaxy.Add(New NewGlobalConstant.Galaxy("JobID", NewGlobalConstant.KP_StringValue(txtJobID.TextBox1.Text)))

            ' Without parameter rows, the job ID typed on the form also serves as the tracking ID.
            Galaxy.Add(New NewGlobalConstant.Galaxy("TrackingID", NewGlobalConstant.KP_StringValue(txtJobID.TextBox1.Text)))

            Galaxy.Add(New NewGlobalConstant.Galaxy("OpnJobID", NewGlobalConstant.KP_StringValue("")))
            Galaxy.Add(New NewGlobalConstant.Galaxy("SrNo", 1))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Method", 1))
            ' The due date is formatted as dd-MMM-yyyy and wrapped in # signs so it goes into the
            ' statement as a date literal.
            Galaxy.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
            ' The process name typed on the form is turned into a code through
            ' C_MS.MasterName2Code with the arguments 206 and 0.
            Galaxy.Add(New NewGlobalConstant.Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
            Galaxy.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(0)))

            Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))

            ' Voucher type 39 takes the party from Party2; every other type uses Party.
            If InventryVchtype = 39 Then
                Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party2))
            Else
                Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party))
            End If
            Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))
            ' Negative quantities are flipped so the job row holds a magnitude. A MainQty of -5 is
            ' stored as 5 in v1 and v3.
            If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                Galaxy.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
            Else
                Galaxy.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
            End If


            Galaxy.Add(New NewGlobalConstant.Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
            If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                Galaxy.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty * -1))
                ' v15 is quantity times main-unit list price, made positive by the same sign test.
                ' MainQty -5 with ListPriceMU 20 gives -5 * 20 * -1 = 100.
                Galaxy.Add(New NewGlobalConstant.Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
            Else
                Galaxy.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU))
            End If


            Galaxy.Add(New NewGlobalConstant.Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))

            ' Alternate and sub quantities get the same sign handling, so v8 and v13 hold
            ' magnitudes just as v1 and v3 do.
            If vchData.GridInfo(ItemSrno).AltQty < 0 Then
                Galaxy.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty * -1))
            Else
                Galaxy.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
            End If


            Galaxy.Add(New NewGlobalConstant.Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
            If vchData.GridInfo(ItemSrno).SubQty < 0 Then
                Galaxy.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty * -1))
            Else
                Galaxy.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))

            End If

            Galaxy.Add(New NewGlobalConstant.Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v16", 0))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v17", 0))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v18", 0))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
            Galaxy.Add(New NewGlobalConstant.Galaxy("v20", 0))

            Galaxy.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue("")))
            ' RecType is fixed at 801 and Para1 to Para5 are left empty in this branch. The
            ' parameter branch fills them from the parameter row instead.
            Galaxy.Add(New NewGlobalConstant.Galaxy("RecType", 801))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue("")))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue("")))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue("")))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue("")))
            Galaxy.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue("")))

            sql = ""

            ' The pairs are joined as Name = Value with commas between them. Values are inserted
            ' verbatim, so each must already be in the form the SQL needs when added to the list.
            sql = sql + "UPDATE VchJobDetails set "
            For n = 0 To Galaxy.Count - 1
                If n > 0 Then
                    sql += ","
                End If
                sql += "" & Galaxy(n).ColumnName & " = " & Galaxy(n).ColumnValue
            Next
            ' The WHERE clause repeats the key used by the insert above, so the update targets the
            ' row that step made sure of.
            sql = sql & " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & i & "  and FormID = '" & FormID & "'"

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sql, 1)

        Else
            ' Each pass writes one job row for the current parameter row. The per-row steps mirror
            ' the branch above, except where noted below.
            Do Until RstVchItemParam.EOF

                ' SrNo here is i, so the first parameter row maps to SrNo 1, the second to SrNo 2,
                ' and so on.
                RstJob = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & i & "", 1)

                If RstJob.RecordCount = 0 Then

                    sql = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
                    sql = sql + " ('" & FormID & "'," & (ItemSrno + 1) & "," & i & ",1 )"

                    RstJob = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sql, 1)
                End If

                Dim Galaxy As New List(Of NewGlobalConstant.Galaxy)
                Galaxy.Add(New NewGlobalConstant.Galaxy("VchCode", NewGlobalConstant.KP_LongValue(ModVchCode)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
                Galaxy.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
                Galaxy.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
                Galaxy.Add(New NewGlobalConstant.Galaxy("JobID", NewGlobalConstant.KP_StringValue(txtJobID.TextBox1.Text)))

                ' In this branch the tracking ID comes from the parameter row rather than from the
                ' job ID.
                Galaxy.Add(New NewGlobalConstant.Galaxy("TrackingID", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("TrackingID").Value)))

                Galaxy.Add(New NewGlobalConstant.Galaxy("OpnJobID", NewGlobalConstant.KP_StringValue("")))
                ' SrNo is written as i, matching the key used by the insert and by the UPDATE's
                ' WHERE clause.
                Galaxy.Add(New NewGlobalConstant.Galaxy("SrNo", i))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Method", 1))
                Galaxy.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
                Galaxy.Add(New NewGlobalConstant.Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(0)))

                Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
                If InventryVchtype = 39 Then
                    Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party2))
                Else
                    Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party))
                End If
                Galaxy.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))
                ' v1 still takes the grid line's total MainQty, while v3, v15, v8 and v13 use this
                ' parameter row's own quantities. Take two rows of 3 and 2 on a line of 5 at
                ' ListPriceMU 10. Both rows get v1 = 5. The first gets v3 = 3 and v15 = 30; the
                ' second gets v3 = 2 and v15 = 20.
                If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
                Else
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))

                End If

                Galaxy.Add(New NewGlobalConstant.Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
                If RstVchItemParam.Fields("MainQty").Value < 0 Then
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v3", RstVchItemParam.Fields("MainQty").Value * -1))
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v15", RstVchItemParam.Fields("MainQty").Value * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
                Else
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v3", RstVchItemParam.Fields("MainQty").Value))
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v15", RstVchItemParam.Fields("MainQty").Value * vchData.GridInfo(ItemSrno).ListPriceMU))
                End If
                Galaxy.Add(New NewGlobalConstant.Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))

                ' The alternate quantity comes from the parameter row and is stored as a
                ' magnitude, as in the other branch.
                If RstVchItemParam.Fields("AltQty").Value < 0 Then
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v8", RstVchItemParam.Fields("AltQty").Value * -1))
                Else
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v8", RstVchItemParam.Fields("AltQty").Value))

                End If

                Galaxy.Add(New NewGlobalConstant.Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
                ' The sub quantity likewise comes from the parameter row and is made positive when
                ' negative.
                If RstVchItemParam.Fields("SubQty").Value < 0 Then
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v13", RstVchItemParam.Fields("SubQty").Value * -1))
                Else
                    Galaxy.Add(New NewGlobalConstant.Galaxy("v13", RstVchItemParam.Fields("SubQty").Value))
                End If

                Galaxy.Add(New NewGlobalConstant.Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v16", 0))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v17", 0))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v18", 0))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
                Galaxy.Add(New NewGlobalConstant.Galaxy("v20", 0))

                Galaxy.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue("")))
                Galaxy.Add(New NewGlobalConstant.Galaxy("RecType", 801))
                ' Para1 to Para5 copy the parameter row's values, where the no-parameter branch
                ' wrote empty strings.
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("Para1").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("Para2").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("Para3").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("Para4").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(RstVchItemParam.Fields("Para5").Value)))

                sql = ""

                sql = sql + "UPDATE VchJobDetails set "
                ' The statement is rebuilt from this pass's own list, so values from one parameter
                ' row never carry into the next.
                For n = 0 To Galaxy.Count - 1
                    If n > 0 Then
                        sql += ","
                    End If
                    sql += "" & Galaxy(n).ColumnName & " = " & Galaxy(n).ColumnValue
                Next
                ' The key includes the current i, so each pass updates only the row inserted for
                ' this parameter row.
                sql = sql & " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & i & "  and FormID = '" & FormID & "'"

                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sql, 1)

                ' Advancing i together with MoveNext keeps SrNo in step with the parameter row's
                ' position. The loop ends once MoveNext passes the last row and EOF becomes true.
                i = i + 1
                RstVchItemParam.MoveNext()
            Loop
        End If

    End Sub
End Class
