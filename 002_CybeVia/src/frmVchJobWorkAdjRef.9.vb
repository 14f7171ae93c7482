' Saves one row of the adjustment grid into the temporary VchItemRef table. The row's key is
' FormID, SrNo and ItemCode, plus an ItemSrNo band chosen by AdjustmentConsumedItem. A skeleton
' row is inserted first if none exists. The same key then drives a single UPDATE built from a
' column/value list. That list holds the grid quantities, the item parameters (predefined ones
' turned into codes), and, for RectypeID 41, T and V columns copied from the matching Method 1
' reference row. The method relies on form state set elsewhere (FormID, ItemMasterCode,
' ItemGrpCode, RectypeID, the grid) and calls RecalculateGrid last.
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' GridRowIndex is zero-based and SrNo is stored one-based. For index 2, SrNo is 3, and
    ''' ItemSrNo is 1003 in consumed-item mode or 3 otherwise.
    ''' </summary>
    Private Sub UpdateRowSetting_StkJournl(ByVal GridRowIndex As Integer)
        Dim Fields As List(Of Galaxy)
        Dim T1 As String
        Dim T2 As String
        Dim T3 As String
        Dim T4 As String
        Dim T5 As String
        Dim RsTmp As New ADODB.Recordset
        Dim RsTmp_VchItemRef As New ADODB.Recordset
        Dim SqlStr As String
        ' Single quotes are doubled so FormID can sit inside a quoted SQL literal; O'K becomes
        ' O''K.
        Dim FormIDSql As String = Replace(FormID, "'", "''")
        If AdjustmentConsumedItem = True Then
            ' Consumed items are kept in the ItemSrNo band above 1000 and other items below it.
            ' The same two filters reappear in the UPDATE's WHERE clause, so both places must stay
            ' in step.
            RsTmp_VchItemRef = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemSrNo > 1000 and FormID = '" & _
                            FormIDSql & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & _
                            ItemMasterCode, 1)

        Else
            RsTmp_VchItemRef = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemSrNo < 1000 and FormID = '" & _
                                FormIDSql & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & _
                                ItemMasterCode, 1)

        End If
        Dim STR_Inst As String = ""

        ' With no matching row, only the key columns and Method 2 are inserted, so the UPDATE
        ' further down always has a row to change.
        If RsTmp_VchItemRef.RecordCount = 0 Then
            If AdjustmentConsumedItem = True Then
                STR_Inst = "Insert into  VchItemRef (FormID ,ItemSrNo,SrNo,ItemCode,Method ) VALUES "
                ' The 1001 offset puts consumed rows above 1000: index 0 gives ItemSrNo 1001 and
                ' SrNo 1.
                STR_Inst = STR_Inst & " ( '" & FormIDSql & "' ," & GridRowIndex + 1001 & "," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"

            Else
                STR_Inst = "Insert into  VchItemRef (FormID ,ItemSrNo,SrNo,ItemCode,Method ) VALUES "
                STR_Inst = STR_Inst & " ( '" & FormIDSql & "' ," & GridRowIndex + 1 & "," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"
            End If
            RsTmp_VchItemRef = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(STR_Inst, 1)
        End If

        ' Each Galaxy pairs a column name with value text. That text is concatenated unchanged
        ' into the UPDATE, so the KP_ helpers must already return SQL-ready literals.
        Fields = New List(Of Galaxy)

        Fields.Add(New Galaxy("SrNo", KP_LongValue(CStr(GridRowIndex + 1))))
        Fields.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefNo).Value)))
        Fields.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value)))
        If Vchtype = Vchtype Then
            Fields.Add(New Galaxy("ItemCode", CStr(ItemMasterCode)))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        ElseIf Vchtype = 4 Then
            Fields.Add(New Galaxy("ItemCode", CStr(ItemMasterCode)))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1, 0)))
        ElseIf Vchtype = 11 Then
            Fields.Add(New Galaxy("ItemCode", CStr(ItemMasterCode)))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        Else
            Fields.Add(New Galaxy("ItemCode", CStr(ItemMasterCode)))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        End If
        ' The raw cell text is read here; predefined parameters are replaced by codes in the loop
        ' below.
        T1 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param1).Value
        T2 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param2).Value
        T3 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param3).Value
        T4 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param4).Value
        T5 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param5).Value

        ' ConfigParam is a form-level field reloaded for the current item group. Its SrNo is the
        ' number of parameters the loop looks at.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        ' Only the first ConfigParam.SrNo parameters are considered. When SrNo is 2, T3 to T5 are
        ' saved exactly as typed. Those with their Predefine flag equal to 1 become the marker
        ' prefix followed by the code that MasterParaName2Code returns for the name.
        For R = 0 To ConfigParam.SrNo - 1
            If R = 0 And ConfigParam.Predefine1 = 1 Then
                T1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(T1, 1, 0, ItemGrpCode)
            ElseIf R = 1 And ConfigParam.Predefine2 = 1 Then
                T2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(T2, 2, 0, ItemGrpCode)
            ElseIf R = 2 And ConfigParam.Predefine3 = 1 Then
                T3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(T3, 3, 0, ItemGrpCode)
            ElseIf R = 3 And ConfigParam.Predefine4 = 1 Then
                T4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(T4, 4, 0, ItemGrpCode)
            ElseIf R = 4 And ConfigParam.Predefine5 = 1 Then
                T5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(T5, 5, 0, ItemGrpCode)
            End If
        Next
        Fields.Add(New Galaxy("Para1", KP_StringValue(T1)))
        Fields.Add(New Galaxy("Para2", KP_StringValue(T2)))
        Fields.Add(New Galaxy("Para3", KP_StringValue(T3)))
        Fields.Add(New Galaxy("Para4", KP_StringValue(T4)))
        Fields.Add(New Galaxy("Para5", KP_StringValue(T5)))
        ' For RectypeID 41, T1–T5 and V1–V6 are copied from the Method 1 row that has the same
        ' RefCode. If no such row exists, those columns are left out of the UPDATE and keep their
        ' current values.
        If RectypeID = 41 Then
            ' This lookup uses RunSqlQueryReturn rather than the Tmp variants used everywhere else
            ' in the method.
            RsTmp = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * from VchItemRef where  method = 1 and refcode  = " & KP_LongValue(CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value)) & " ", 1)
            If RsTmp.RecordCount > 0 Then
                Fields.Add(New Galaxy("T1", KP_StringValue(RsTmp.Fields("T1").Value)))
                Fields.Add(New Galaxy("T2", KP_StringValue(RsTmp.Fields("T2").Value)))
                Fields.Add(New Galaxy("T3", KP_StringValue(RsTmp.Fields("T3").Value)))
                Fields.Add(New Galaxy("T4", KP_StringValue(RsTmp.Fields("T4").Value)))
                Fields.Add(New Galaxy("T5", KP_StringValue(RsTmp.Fields("T5").Value)))

                Fields.Add(New Galaxy("V1", KP_DoubleValue(RsTmp.Fields("V1").Value, 0)))
                Fields.Add(New Galaxy("V2", KP_DoubleValue(RsTmp.Fields("V2").Value, 0)))
                Fields.Add(New Galaxy("V3", KP_DoubleValue(RsTmp.Fields("V3").Value, 0)))
                Fields.Add(New Galaxy("V4", KP_DoubleValue(RsTmp.Fields("V4").Value, 0)))
                Fields.Add(New Galaxy("V5", KP_DoubleValue(RsTmp.Fields("V5").Value, 0)))
                Fields.Add(New Galaxy("V6", KP_DoubleValue(RsTmp.Fields("V6").Value, 0)))
            End If
        End If

        SqlStr = ""
        SqlStr = SqlStr & "UPDATE VchItemRef set "
        ' This builds "col = value" pairs separated by commas, for example "UPDATE VchItemRef set
        ' SrNo = 3,RefNo = …". A comma is added only before the second and later pairs.
        For J = 0 To Fields.Count - 1
            Dim Item As Galaxy = Fields.Item(J)
            If J > 0 Then SqlStr = SqlStr & ","
            SqlStr = SqlStr & Item.ColumnName & " = " & Item.ColumnValue
            Item = Nothing
        Next
        ' The WHERE clause repeats the band and key used by the lookup, so it hits the row that
        ' was found or inserted above.
        If AdjustmentConsumedItem = True Then
            SqlStr = SqlStr & " where ItemSrNo > 1000 and FormID = '" & FormIDSql & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode
        Else
            SqlStr = SqlStr & " where  ItemSrNo < 1000 and FormID = '" & FormIDSql & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode
        End If
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        ' RecalculateGrid runs only after the UPDATE has been executed.
        Call RecalculateGrid()
    End Sub

End Class
