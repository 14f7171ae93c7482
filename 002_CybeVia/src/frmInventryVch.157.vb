' Copies one item's dispatch-planning rows into the VchItemRef reference table under the current
' FormID as method-3 references. Earlier method-3 rows for the item are deleted first. For each
' planning row, a skeleton record is inserted, and then a single UPDATE fills it from a list of
' column/value pairs. Parameter values that the item group's configuration marks as predefined are
' turned into codes with a marker prefix. Any ADO or conversion error jumps to the handler, which
' only shows the message.
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
Imports ADODB
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ConfigurationInfo
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Neither ByRef argument is changed here; ItemMasterCode selects the planning rows and
    ''' ItemSrno is copied onto each reference row.
    ''' </summary>
    Private Sub InsertRefFrom_Planning(ByRef ItemMasterCode As Long, ByRef ItemSrno As Integer)
        ' An error stops processing partway through; rows already inserted or updated before it
        ' stay in VchItemRef.
        On Error GoTo err_Renamed
        ' i starts at 0 and counts processed planning rows, so the key serial number for each row
        ' is i + 1.
        Dim i As Integer

        Dim GenerateQuery As String
        Dim TmpRs As New ADODB.Recordset
        Dim TmpDet As New ADODB.Recordset
        Dim ExecRs As New ADODB.Recordset
        Dim Data As Galaxy
        Dim DataList As List(Of Galaxy)
        Dim ListRecNo As Integer
        Dim ParaNo As Integer
        Dim Para1, Para2, Para3, Para4, Para5 As String
        Dim ItemGroup As udtMasterItemGrp

        '------------------------------------------------------------
        'DELETE ALL THE REF Item before proceeding........
        '------------------------------------------------------------
        ExecRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & Replace(FormID, "'", "''") & "' and method = 3 and ItemCode =  " & ItemMasterCode & "  ", 1)

        Dim _query As String
        Dim itemGrpId As Long

        ' No ORDER BY is used, so serial numbers follow whatever order the recordset returns; no
        ' rows means nothing is inserted.
        TmpRs = C_EQ.RunTmpSqlQueryReturn("SELECT *  from DispatchPlanning where ItemCode = " & ItemMasterCode & " ", 1)
        While TmpRs.EOF = False

            ' The skeleton row exists so the UPDATE below has a row to match on FormID, SrNo,
            ' ItemCode and Method 3.
            _query = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
            _query = _query & " ('" & Replace(FormID, "'", "''") & "'," & i + 1 & "," _
                             & ItemMasterCode & ",3  )"
            ExecRs = C_EQ.RunTmpSqlQueryExecute(_query, 1)


            '----------------------------------------------------
            ' 2nd STEP TO Filled up the remaining column.........    
            '----------------------------------------------------
            DataList = New List(Of Galaxy)
            DataList.Add(New Galaxy("Vchcode", ModVchCode))
            DataList.Add(New Galaxy("SrNo", KP_LongValue(i)))
            DataList.Add(New Galaxy("RefNo", KP_StringValue(TmpRs.Fields("RefNo").Value)))
            DataList.Add(New Galaxy("ItemSrNo", ItemSrno))
            DataList.Add(New Galaxy("RefCode", KP_LongValue(TmpRs.Fields("RefCode").Value)))
            ' Method 3 here matches both the delete filter and the UPDATE key.
            DataList.Add(New Galaxy("Method", 3))
            DataList.Add(New Galaxy("RecType", 3))
            DataList.Add(New Galaxy("AdjRecType", 3))

            DataList.Add(New Galaxy("VchType", InventryVchtype))
            DataList.Add(New Galaxy("PartyCode", vchData.Party))
            DataList.Add(New Galaxy("ItemCode", ItemMasterCode))
            DataList.Add(New Galaxy("MCCode", vchData.MatCent))
            DataList.Add(New Galaxy("BinCode", TmpRs.Fields("BinCode").Value))
            DataList.Add(New Galaxy("RefGrp", 0))




            ' The flag picks the quantity source, v3 or v4, and the same value goes into all three
            ' quantity columns.
            If StkTransFromPlanning = True Then
                DataList.Add(New Galaxy("MainQty", KP_DoubleValue(TmpRs.Fields("v3").Value, 0)))
                DataList.Add(New Galaxy("AltQty", KP_DoubleValue(TmpRs.Fields("v3").Value, 0)))
                DataList.Add(New Galaxy("SubQty", KP_DoubleValue(TmpRs.Fields("v3").Value, 0)))
            Else
                DataList.Add(New Galaxy("MainQty", KP_DoubleValue(TmpRs.Fields("v4").Value, 0)))
                DataList.Add(New Galaxy("AltQty", KP_DoubleValue(TmpRs.Fields("v4").Value, 0)))
                DataList.Add(New Galaxy("SubQty", KP_DoubleValue(TmpRs.Fields("v4").Value, 0)))
            End If
            DataList.Add(New Galaxy("Amount", KP_DoubleValue((0), 0)))
            ' CStr on a database Null raises an error, so a Null Para field ends the loop through
            ' the handler.
            Para1 = CStr(TmpRs.Fields("Para1").Value)
            Para2 = CStr(TmpRs.Fields("Para2").Value)
            Para3 = CStr(TmpRs.Fields("Para3").Value)
            Para4 = CStr(TmpRs.Fields("Para4").Value)
            Para5 = CStr(TmpRs.Fields("Para5").Value)
            itemGrpId = CLng(TmpRs.Fields("ItemGrp").Value)


            ' ConfigParam is a form-level value and is overwritten for every planning row.
            ItemGroup = LoadItemGrpMaster(itemGrpId)
            ConfigParam = C_Config.LoadConfigParameter(itemGrpId)
            ' A group with ParameterConfigType 0 passes -1 instead of its group id to the
            ' name-to-code lookups below.
            If ItemGroup.ParameterConfigType = 0 Then
                itemGrpId = -1
            End If

            ' ConfigParam.SrNo limits how many parameter positions are checked. For example, SrNo
            ' = 3 with Predefine2 = 1 converts only Para2, and SrNo = 0 converts none.
            For ParaNo = 0 To ConfigParam.SrNo - 1
                If ParaNo = 0 And ConfigParam.Predefine1 = 1 Then
                    ' The marker prefix is prepended to the looked-up code in place of the
                    ' original name.
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, Nothing, itemGrpId)
                ElseIf ParaNo = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, Nothing, itemGrpId)
                ElseIf ParaNo = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, Nothing, itemGrpId)
                ElseIf ParaNo = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, Nothing, itemGrpId)
                ElseIf ParaNo = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, Nothing, itemGrpId)
                End If
            Next

            DataList.Add(New Galaxy("Para1", KP_StringValue(Para1)))
            DataList.Add(New Galaxy("Para2", KP_StringValue(Para2)))
            DataList.Add(New Galaxy("Para3", KP_StringValue(Para3)))
            DataList.Add(New Galaxy("Para4", KP_StringValue(Para4)))
            DataList.Add(New Galaxy("Para5", KP_StringValue(Para5)))
            DataList.Add(New Galaxy("Narration", KP_StringValue("")))

            ' Dates are wrapped in # delimiters because values are pasted into the SQL text as
            ' they are.
            DataList.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            DataList.Add(New Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            DataList.Add(New Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))


            DataList.Add(New Galaxy("V1", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("V2", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("V3", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("V4", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("V5", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("V6", KP_DoubleValue((0), 0)))
            DataList.Add(New Galaxy("T1", KP_StringValue("")))
            DataList.Add(New Galaxy("T2", KP_StringValue("")))
            DataList.Add(New Galaxy("T3", KP_StringValue("")))
            DataList.Add(New Galaxy("T4", KP_StringValue("")))
            DataList.Add(New Galaxy("T5", KP_StringValue("")))
            '------------------------------------------
            'UPDATE DATA
            '------------------------------------------
            GenerateQuery = ""
            GenerateQuery += "UPDATE VchItemRef set "
            ' Builds "col = value, col = value ..." by joining each pair's text with commas.
            ' ColumnValue is concatenated verbatim, so each value must already be in SQL literal
            ' form.
            For ListRecNo = 0 To DataList.Count - 1
                Data = DataList(ListRecNo)
                If ListRecNo > 0 Then
                    GenerateQuery += ","
                End If
                GenerateQuery += Data.ColumnName & " = " & Data.ColumnValue
                Data = Nothing
            Next
            _query = GenerateQuery
            ' The WHERE clause repeats the skeleton key, so each UPDATE touches only the row
            ' inserted in this pass.
            _query = _query & " where SrNo = " & i + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 3  and FormID = '" & Replace(FormID, "'", "''") & "'"
            C_EQ.RunTmpSqlQueryExecute(_query, 1)
            ' The counter and the recordset advance together, keeping the next insert's serial
            ' number in step with the row.
            i = i + 1
            TmpRs.MoveNext()
        End While

        ' Releases the recordset references on the normal path; the handler path skips this.
        TmpRs = Nothing
        TmpDet = Nothing
        ExecRs = Nothing
        Exit Sub
err_Renamed:
        ' The error is shown but not raised again, so the caller continues as if the call
        ' succeeded.
        VB.MsgBox(VB.Err.Description, VB.MsgBoxStyle.Exclamation)
    End Sub

End Class
