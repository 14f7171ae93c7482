' Rebuilds the method-3 rows of VchItemRef for one item from that item's DispatchPlanning rows.
' The routine first deletes the existing method-3 rows for this form and item. For each planning
' row it then inserts a row holding only the key columns and fills the rest with one UPDATE built
' from a list of column/value pairs. It reads form-level state (FormID, ModVchCode, vchData,
' InventryVchtype, StkTransFromPlanning) and overwrites the form-level ConfigParam on every row.
Imports GALRAZO.ExecuteQuery
Imports ADODB
Imports GALRAZO.GlobalTransactionFunction


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ItemMasterCode picks the planning rows and limits the delete. ItemSrno is written unchanged
    ''' into every row's ItemSrNo, and neither argument is modified.
    ''' </summary>
    Private Sub InsertRefFrom_Planning(ByRef ItemMasterCode As Long, ByRef ItemSrno As Integer)
        ' Any runtime error jumps to err_Renamed, which simply ends the sub. Rows already inserted
        ' and updated stay in place and nothing is reported to the caller.
        On Error GoTo err_Renamed
        Dim SqlStr As String
        Dim RefInfo As List(Of NewGlobalConstant.Galaxy)
        Dim rsPlanning As ADODB.Recordset
        Dim rsitemRef As ADODB.Recordset
        Dim rsitm As ADODB.Recordset
        Dim Para1 As String, Para2 As String, Para3 As String, Para4 As String, Para5 As String
        Dim i As Integer, ItemGrpCode As Long
        ' RefSrNo starts at 0, so the rows built here are numbered 1, 2, 3 in the order the
        ' planning rows are read.
        Dim RefSrNo As Integer
        Dim ItmGrp As MasterStuctures.udtMasterItemGrp
        rsPlanning = New ADODB.Recordset
        rsitemRef = New ADODB.Recordset
        rsitm = New ADODB.Recordset
        ' Deleting first means that running this again for the same item replaces its reference
        ' rows instead of adding duplicates.
        rsitemRef = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' and method = 3 and ItemCode =  " & ItemMasterCode & "  ", 1)
        rsPlanning = C_EQ.RunTmpSqlQueryReturn("SELECT *  from DispatchPlanning where ItemCode = " & ItemMasterCode & " ", 1)
        Do While Not rsPlanning.EOF
            ' Only the key columns are inserted here. The UPDATE further down finds this row again
            ' by the same FormID, SrNo, ItemCode and Method.
            SqlStr = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
            SqlStr = SqlStr & " ('" & FormID & "'," & RefSrNo + 1 & "," & ItemMasterCode & ",3  )"
            rsitemRef = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
            RefInfo = New List(Of NewGlobalConstant.Galaxy)
            RefInfo.Add(New NewGlobalConstant.Galaxy("Vchcode", ModVchCode))
            ' Each ColumnValue is pasted into the SQL text as it is, so every value must already
            ' be a valid SQL literal. That is why strings go through KP_StringValue and dates are
            ' wrapped in # delimiters.
            RefInfo.Add(New NewGlobalConstant.Galaxy("SrNo", NewGlobalConstant.KP_LongValue(RefSrNo + 1)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(rsPlanning.Fields("RefNo").Value)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno))
            RefInfo.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(rsPlanning.Fields("RefCode").Value)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Method", 3))
            RefInfo.Add(New NewGlobalConstant.Galaxy("RecType", 3))
            RefInfo.Add(New NewGlobalConstant.Galaxy("AdjRecType", 3))
            RefInfo.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
            RefInfo.Add(New NewGlobalConstant.Galaxy("PartyCode", vchData.Party))
            RefInfo.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
            RefInfo.Add(New NewGlobalConstant.Galaxy("MCCode", vchData.MatCent))
            RefInfo.Add(New NewGlobalConstant.Galaxy("BinCode", rsPlanning.Fields("BinCode").Value))
            RefInfo.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
            ' All three quantities take the same source column. For a planning row with v3 = 10
            ' and v4 = 4, MainQty, AltQty and SubQty are all 10 when StkTransFromPlanning is True,
            ' and all 4 otherwise.
            If StkTransFromPlanning = True Then
                RefInfo.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v3").Value, 0)))
                RefInfo.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v3").Value, 0)))
                RefInfo.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v3").Value, 0)))
            Else
                RefInfo.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v4").Value, 0)))
                RefInfo.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v4").Value, 0)))
                RefInfo.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(rsPlanning.Fields("v4").Value, 0)))
            End If
            RefInfo.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(0, 0)))
            Para1 = rsPlanning.Fields("Para1").Value : Para2 = rsPlanning.Fields("Para2").Value : Para3 = rsPlanning.Fields("Para3").Value : Para4 = rsPlanning.Fields("Para4").Value : Para5 = rsPlanning.Fields("Para5").Value
            ItemGrpCode = rsPlanning.Fields("ItemGrp").Value
            ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            ' The configuration is loaded with the real group code before the line below may reset
            ' ItemGrpCode to -1. The reset therefore affects only the name-to-code lookups.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ' ConfigParam.SrNo sets how many parameter slots are checked, and only the first five
            ' have a branch. A slot flagged as predefined has its name replaced by "@#@#@#" plus
            ' the code from MasterParaName2Code, using slot numbers 1 to 5. For example, with SrNo
            ' = 2, Predefine1 = 1 and Predefine2 = 0, only Para1 is converted.
            For i = 0 To ConfigParam.SrNo - 1
                If i = 0 And ConfigParam.Predefine1 = 1 Then
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
                ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
                ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
                ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
                ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
                End If
            Next
            RefInfo.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(Para1)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(Para2)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(Para3)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(Para4)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(Para5)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))
            ' Dated, DueDate and MfgDate all receive the voucher date, formatted dd-MMM-yyyy
            ' inside # delimiters.
            RefInfo.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            RefInfo.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            RefInfo.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            ' V1 to V6 are set to zero and T1 to T5 to empty strings, so the row does not keep
            ' values from an earlier use.
            RefInfo.Add(New NewGlobalConstant.Galaxy("V1", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("V2", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("V3", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("V4", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("V5", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("V6", NewGlobalConstant.KP_DoubleValue(0, 0)))
            RefInfo.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue("")))
            RefInfo.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue("")))
            RefInfo.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue("")))
            RefInfo.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue("")))
            RefInfo.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue("")))
            SqlStr = ""
            SqlStr = SqlStr & "UPDATE VchItemRef set "
            ' Joins the pairs as "col = value" separated by commas, giving for example "UPDATE
            ' VchItemRef set Vchcode = ..., SrNo = 1, RefNo = ...".
            For i = 0 To RefInfo.Count - 1
                If i > 0 Then SqlStr = SqlStr & ","
                SqlStr = SqlStr & RefInfo.Item(i).ColumnName & " = " & RefInfo.Item(i).ColumnValue
            Next
            ' The WHERE clause uses RefSrNo + 1, the same number used by the INSERT. The counter
            ' is raised only afterwards, and raising it any earlier would make this UPDATE miss
            ' the row it just inserted.
            SqlStr = SqlStr & " where SrNo = " & RefSrNo + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 3  and FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
            RefSrNo = RefSrNo + 1
            rsPlanning.MoveNext()
        Loop
        Exit Sub
err_Renamed:
    End Sub

End Class
