' Writes the job-work delivery rows for one voucher grid line into the VchJobDetails table. The
' rows are keyed by FormID, method 1, the one-based item serial and a row serial. Any method-1
' rows already stored for the line are deleted first. Then either one row is rebuilt from the grid
' line alone, or one row is built per matching VchItemParameterDetails record, so saving the same
' line again replaces its rows. Each row is created as a bare insert and then filled by an UPDATE
' whose SET list is built from column/value pairs, using the form's job text boxes and the
' in-memory voucher data.
Option Explicit On
Imports ADODB

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ItemSrno is a zero-based index into vchData.GridInfo, and every stored ItemSrNo is written
    ''' as ItemSrno + 1, so index 0 is stored as item 1. Every statement goes through C_EQ with the
    ''' same trailing argument 1. The form must already hold FormID, ModVchCode, InventryVchtype,
    ''' vchData and the job text boxes.
    ''' </summary>
    Private Sub jobWorkSave_DeliveryNotes(ByRef ItemSrno As Integer)
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim sql As String
        Dim CategoryType As Integer
        Dim CodeRef As Long
        Dim EntryCode1 As Long
        Dim SrNo As Integer
        ' SrNo numbers the rows written for this item, starting at 1; the branch without parameter
        ' records only ever uses 1.
        SrNo = 1

        ' Clearing the item's method-1 rows first means rows from an earlier save cannot survive,
        ' including extra SrNo rows from a longer parameter list; rows with other method values
        ' are kept.
        C_EQ.RunTmpSqlQueryExecute("delete  from VchJobDetails where   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & "", 1)

        ' The parameter records for the same item decide the branch: with none, a single row is
        ' built from the grid totals; otherwise one row is built per record.
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & "", 1)
        If rs.RecordCount = 0 Then
            ' The existence check ensures the UPDATE below has a row to hit. After the delete
            ' above it normally finds nothing, so the insert runs.
            rs1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & SrNo & "", 1)
            If rs1.RecordCount = 0 Then
                ' Only the key columns are inserted; every other column is filled by the UPDATE
                ' built from listdel.
                sql = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
                sql &= " ('" & FormID & "'," & ItemSrno + 1 & "," & SrNo & ",1 )"
                rs1 = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            End If
            ' Column/value pairs are held in SET order. Each value is concatenated into the SQL
            ' exactly as given, so text fields pass through KP_StringValue and the date gets #
            ' delimiters before being added.
            Dim listdel As New List(Of NewGlobalConstant.Galaxy)
            listdel.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
            listdel.Add(New Galaxy("VchType", InventryVchtype))

            listdel.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            listdel.Add(New Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
            listdel.Add(New Galaxy("ItemSrNo", ItemSrno + 1))
            listdel.Add(New Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
            ' Without parameter records, the tracking ID is simply the job ID from the text box.
            listdel.Add(New Galaxy("TrackingID", KP_StringValue(txtJobID.TextBox1.Text)))
            listdel.Add(New Galaxy("OpnJobID", KP_StringValue("")))
            listdel.Add(New Galaxy("SrNo", 1))
            listdel.Add(New Galaxy("Method", 1))
            ' The due date is formatted as dd-MMM-yyyy and wrapped in # so it reaches the SQL as a
            ' date literal.
            listdel.Add(New Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
            listdel.Add(New Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
            listdel.Add(New Galaxy("RefCode", KP_LongValue(0)))
            listdel.Add(New Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))

            ' Voucher type 39 takes the second party from vchData.Party2; every other type uses
            ' vchData.Party.
            If InventryVchtype = 39 Then
                listdel.Add(New Galaxy("MasterCode2", vchData.Party2))
            Else
                listdel.Add(New Galaxy("MasterCode2", vchData.Party))
            End If

            listdel.Add(New Galaxy("MasterCode3", 0))
            ' Quantities are stored as magnitudes: a negative grid quantity is multiplied by -1,
            ' so -4 becomes 4 and 4 stays 4.
            If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                listdel.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
            Else
                listdel.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
            End If
            listdel.Add(New Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
            If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                listdel.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty * -1))
                ' v15 is the line value, quantity times main-unit list price, made positive the
                ' same way. For example, MainQty -4 with ListPriceMU 25 gives -4 * 25 * -1 = 100.
                listdel.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
            Else
                listdel.Add(New Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
                listdel.Add(New Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU))
            End If

            listdel.Add(New Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
            listdel.Add(New Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
            listdel.Add(New Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
            listdel.Add(New Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
            If vchData.GridInfo(ItemSrno).AltQty < 0 Then
                listdel.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty * -1))
            Else
                listdel.Add(New Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
            End If

            listdel.Add(New Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
            listdel.Add(New Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
            listdel.Add(New Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
            listdel.Add(New Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
            If vchData.GridInfo(ItemSrno).SubQty < 0 Then
                listdel.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty * -1))
            Else
                listdel.Add(New Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
            End If
            listdel.Add(New Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))

            listdel.Add(New Galaxy("v16", 0))
            listdel.Add(New Galaxy("v17", 0))
            listdel.Add(New Galaxy("v18", 0))

            listdel.Add(New Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
            listdel.Add(New Galaxy("v20", 0))

            listdel.Add(New Galaxy("Remarks", KP_StringValue("")))
            listdel.Add(New Galaxy("RecType", 801))

            listdel.Add(New Galaxy("Para1", KP_StringValue("")))
            listdel.Add(New Galaxy("Para2", KP_StringValue("")))
            listdel.Add(New Galaxy("Para3", KP_StringValue("")))
            listdel.Add(New Galaxy("Para4", KP_StringValue("")))
            listdel.Add(New Galaxy("Para5", KP_StringValue("")))

            ' The SET list puts a comma before every pair except the first, giving "VchCode =
            ' x,VchType = y,...".
            sql = ""
            sql &= "UPDATE VchJobDetails set "
            For i As Integer = 0 To listdel.Count - 1
                Dim dv = listdel.Item(i)
                If i > 0 Then
                    sql &= ","
                End If
                sql &= dv.ColumnName & " = " & dv.ColumnValue
            Next
            ' The WHERE uses the same four keys as the existence check and insert, so it updates
            ' the row checked or created above.
            sql &= " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & SrNo & "  and FormID = '" & FormID & "'"

            C_EQ.RunTmpSqlQueryExecute(sql, 1)
        Else
            ' One VchJobDetails row is written per parameter record. SrNo advances with each
            ' record, so the rows get serials 1, 2, 3 and so on.
            While rs.EOF = False

                ' This is the same check-then-insert as in the single-row branch, now keyed by the
                ' current SrNo.
                rs1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & SrNo & "", 1)
                If rs1.RecordCount = 0 Then
                    sql = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
                    sql &= " ('" & FormID & "'," & ItemSrno + 1 & "," & SrNo & ",1 )"
                    rs1 = C_EQ.RunTmpSqlQueryExecute(sql, 1)
                End If


                Dim listdel As New List(Of NewGlobalConstant.Galaxy)
                listdel.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
                listdel.Add(New Galaxy("VchType", InventryVchtype))

                listdel.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                listdel.Add(New Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
                listdel.Add(New Galaxy("ItemSrNo", ItemSrno + 1))
                listdel.Add(New Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
                ' Here the tracking ID comes from the parameter record, while JobID still comes
                ' from the text box.
                listdel.Add(New Galaxy("TrackingID", KP_StringValue(rs.Fields("TrackingID").Value)))
                listdel.Add(New Galaxy("OpnJobID", KP_StringValue("")))
                listdel.Add(New Galaxy("SrNo", SrNo))
                listdel.Add(New Galaxy("Method", 1))
                listdel.Add(New Galaxy("DueDated", "#" & Format(txtJobDueDate2.TextDateBefore, "dd-MMM-yyyy") & "#"))
                listdel.Add(New Galaxy("ProcessID", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)))
                listdel.Add(New Galaxy("RefCode", KP_LongValue(0)))
                listdel.Add(New Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
                If InventryVchtype = 39 Then
                    listdel.Add(New Galaxy("MasterCode2", vchData.Party2))
                Else
                    listdel.Add(New Galaxy("MasterCode2", vchData.Party))
                End If
                listdel.Add(New Galaxy("MasterCode3", 0))
                ' v1 still takes the grid line's total MainQty. v3, v8 and v13 below take the
                ' parameter record's own quantities instead.
                If vchData.GridInfo(ItemSrno).MainQty < 0 Then
                    listdel.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
                Else
                    listdel.Add(New Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
                End If
                listdel.Add(New Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))
                ' Parameter quantities are made positive the same way. v15 multiplies this
                ' record's quantity by the grid line's list price, so records of 2, 3 and 5 at
                ' price 10 store 20, 30 and 50.
                If rs.Fields("MainQty").Value < 0 Then
                    listdel.Add(New Galaxy("v3", rs.Fields("MainQty").Value * -1))
                    listdel.Add(New Galaxy("v15", rs.Fields("MainQty").Value * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
                Else
                    listdel.Add(New Galaxy("v3", rs.Fields("MainQty").Value))
                    listdel.Add(New Galaxy("v15", rs.Fields("MainQty").Value * vchData.GridInfo(ItemSrno).ListPriceMU))
                End If

                listdel.Add(New Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
                listdel.Add(New Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
                listdel.Add(New Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
                listdel.Add(New Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))
                If rs.Fields("AltQty").Value < 0 Then
                    listdel.Add(New Galaxy("v8", rs.Fields("AltQty").Value * -1))
                Else
                    listdel.Add(New Galaxy("v8", rs.Fields("AltQty").Value))
                End If
                listdel.Add(New Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
                listdel.Add(New Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
                listdel.Add(New Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
                listdel.Add(New Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
                If rs.Fields("SubQty").Value < 0 Then
                    listdel.Add(New Galaxy("v13", rs.Fields("SubQty").Value * -1))
                Else
                    listdel.Add(New Galaxy("v13", rs.Fields("SubQty").Value))
                End If
                listdel.Add(New Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))

                listdel.Add(New Galaxy("v16", 0))
                listdel.Add(New Galaxy("v17", 0))
                listdel.Add(New Galaxy("v18", 0))

                listdel.Add(New Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
                listdel.Add(New Galaxy("v20", 0))

                listdel.Add(New Galaxy("Remarks", KP_StringValue("")))
                listdel.Add(New Galaxy("RecType", 801))

                ' Para1 to Para5 copy the parameter record's values; the branch without parameter
                ' records writes them empty.
                listdel.Add(New Galaxy("Para1", KP_StringValue(rs.Fields("Para1").Value)))
                listdel.Add(New Galaxy("Para2", KP_StringValue(rs.Fields("Para2").Value)))
                listdel.Add(New Galaxy("Para3", KP_StringValue(rs.Fields("Para3").Value)))
                listdel.Add(New Galaxy("Para4", KP_StringValue(rs.Fields("Para4").Value)))
                listdel.Add(New Galaxy("Para5", KP_StringValue(rs.Fields("Para5").Value)))

                sql = ""
                sql &= "UPDATE VchJobDetails set "
                For i As Integer = 0 To listdel.Count - 1
                    Dim dv = listdel.Item(i)
                    If i > 0 Then
                        sql &= ","
                    End If
                    sql &= dv.ColumnName & " = " & dv.ColumnValue
                Next
                sql &= " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & SrNo & "  and FormID = '" & FormID & "'"

                C_EQ.RunTmpSqlQueryExecute(sql, 1)
                ' The serial advances before moving to the next record, so the next existence
                ' check, insert and WHERE all target a new row instead of overwriting this one.
                SrNo = SrNo + 1
                rs.MoveNext()
            End While
        End If
        Exit Sub
    End Sub
End Class
