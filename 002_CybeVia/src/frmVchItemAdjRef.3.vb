' Rewrites the VchItemRef reference rows for one item on a voucher from the rows of grid KpGridW1.
' It first deletes the existing rows for this FormID and ItemMasterCode. The delete filter depends
' on Vchtype, RectypeAdjustID and AdjustmentConsumedItem. For each grid row it then inserts a row
' holding only the key columns, and a follow-up UPDATE fills in every other column from a list of
' name/value pairs. The form-level fields PartyCode, MCCode, BinCode, ItemGrpCode, FormID and
' Vchcode must be set before this runs. PartyCode and MCCode can be overwritten here for Vchtype
' 30.
Imports GALRAZO

Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any runtime error jumps to ERR1 and is re-raised to the caller. Rows already deleted,
    ''' inserted or updated before the error are not rolled back here.
    ''' </summary>
    Private Sub InsertGridMCChanges()
        On Error GoTo ERR1
        Dim RsTemp As New ADODB.Recordset
        Dim StrSql As String
        Dim i As Integer
        Dim Cols As List(Of NewGlobalConstant.Galaxy)
        Dim Para1, Para2, Para3, Para4, Para5 As String
        Dim rsMC As ADODB.Recordset
        Dim RsItemRef As New ADODB.Recordset
        Dim J As Integer
        ' Clears the earlier reference rows so the loop below can recreate them. Method 3 is used
        ' for adjustment type 3 on voucher types 5, 31 and 13, and for type 54 on voucher 42. The
        ' other cases use Method 2.
        If RectypeAdjustID = 3 And (Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13) Then
            RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and method = 3 and ItemCode =  " & ItemMasterCode & "  ", 1)

        ElseIf Vchtype = 42 And RectypeAdjustID = 54 Then
            RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and method = 3 and ItemCode =  " & ItemMasterCode & "  ", 1)
        Else
            ' For Vchtype 8 the delete is limited by ItemSrNo range. Consumed rows (above 1000)
            ' and non-consumed rows (below 1000) are therefore replaced independently, and saving
            ' one set leaves the other intact.
            If AdjustmentConsumedItem = True And Vchtype = 8 Then

                RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and ItemSrNo > 1000 and method = 2 and ItemCode =  " & ItemMasterCode & "  ", 1)
            ElseIf AdjustmentConsumedItem = False And Vchtype = 8 Then

                RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and ItemSrNo < 1000 and method = 2 and ItemCode =  " & ItemMasterCode & "  ", 1)

            Else

                RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and method = 2 and ItemCode =  " & ItemMasterCode & "  ", 1)
            End If

        End If

        ' Each grid row becomes one VchItemRef row keyed by FormID, ItemCode, SrNo and ItemSrNo.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with an empty RefNo ends the whole Sub, so any rows after it are not
            ' saved.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = Nothing Then Exit Sub

            ' Inserts a skeleton row that the UPDATE further down locates again. SrNo is i+1.
            ' ItemSrNo is i+1001 for consumed items and i+1 otherwise. For example, row i=2 gets
            ' SrNo 3 and ItemSrNo 1003 when consumed, or 3 when not consumed.
            If RectypeAdjustID = 3 And (Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13) Then
                StrSql = "Insert into  VchItemRef (FormID,ItemSrNo,SrNo,ItemCode,Method) VALUES "
                If AdjustmentConsumedItem = True Then

                    StrSql = StrSql & " ('" & FormID & "'," & i + 1001 & "," & i + 1 & "," & ItemMasterCode & ",3  )"
                Else
                    StrSql = StrSql & " ('" & FormID & "'," & i + 1 & "," & i + 1 & "," & ItemMasterCode & ",3  )"
                End If
            Else


                ' Vchtype 42 with type 54 reaches this branch, so its row is inserted with Method
                ' 2. The UPDATE matches Method = 2 and then writes Method 3 from the Cols list.
                StrSql = "Insert into  VchItemRef (FormID,ItemSrNo,SrNo,ItemCode,Method) VALUES "
                If AdjustmentConsumedItem = True Then

                    StrSql = StrSql & " ('" & FormID & "'," & i + 1001 & "," & i + 1 & "," & ItemMasterCode & ",2  )"
                Else
                    StrSql = StrSql & " ('" & FormID & "'," & i + 1 & "," & i + 1 & "," & ItemMasterCode & ",2  )"
                End If
            End If
            RsTemp = C_EQ.RunTmpSqlQueryExecute(StrSql, 1)
            ' Collects column/value pairs that become the SET list of the UPDATE. Each value is
            ' concatenated as-is, so it must already be in SQL literal form.
            Cols = New List(Of NewGlobalConstant.Galaxy)
            Cols.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
            ' The SET list writes SrNo from the zero-based index i, while the insert and the WHERE
            ' clause use i+1.
            Cols.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(i)))
            Cols.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)))
            ' An empty ItemSrNo cell is written back as -1. The VchJobDetails update below then
            ' also uses -1.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = -1
            Cols.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value)))
            ' A RefCode that is zero, non-numeric or empty is normalised to 0 in the grid. The
            ' Vchtype 30 lookup below therefore skips it.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = 0
            Cols.Add(New NewGlobalConstant.Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value)))
            If RectypeAdjustID = 3 And (Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13) Then
                Cols.Add(New NewGlobalConstant.Galaxy("Method", 3))
            Else
                If RectypeAdjustID = 54 And Vchtype = 42 Then
                    Cols.Add(New NewGlobalConstant.Galaxy("Method", 3))
                Else
                    Cols.Add(New NewGlobalConstant.Galaxy("Method", 2))
                End If

            End If
            Cols.Add(New NewGlobalConstant.Galaxy("RecType", RectypeID))
            Cols.Add(New NewGlobalConstant.Galaxy("AdjRecType", RectypeAdjustID))
            ' For Vchtype 30 rows that point at an existing reference, PartyCode and MCCode are
            ' copied from the first VchItemRef row with the same RecType and RefCode. These are
            ' form-level fields, so the values also carry into later rows. If no row matches, the
            ' previous values stay.
            If Vchtype = 30 And KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) > 0 Then
                rsMC = New ADODB.Recordset
                rsMC.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rsMC = C_EQ.RunSqlQueryReturn(" select PartyCode,MCCode from  VchItemRef where  RecType=" & RectypeID & " and  RefCode=" & KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value), 1)
                If rsMC.RecordCount > 0 Then
                    PartyCode = rsMC.Fields("PartyCode").Value
                    MCCode = rsMC.Fields("MCCode").Value

                End If
                rsMC.Close()
                rsMC = Nothing
            End If
            Cols.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
            Cols.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
            Cols.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
            Cols.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
            Cols.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
            Cols.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
            Cols.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 0)))
            ' Para1 to Para5 start as the grid text and may be replaced by a looked-up code just
            ' below.
            Para1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
            Para2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
            Para3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
            Para4 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
            Para5 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value
            ' The item group's configuration is reloaded for every row. Its SrNo sets how many of
            ' the five parameters are examined. Only a parameter flagged Predefine = 1 is
            ' converted from name to code by MasterParaName2Code, and the code is prefixed with
            ' "@#@#@#".
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For J = 0 To ConfigParam.SrNo - 1
                If J = 0 And ConfigParam.Predefine1 = 1 Then
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
                ElseIf J = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
                ElseIf J = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
                ElseIf J = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
                ElseIf J = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
                End If

            Next
            Cols.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
            Cols.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
            Cols.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
            Cols.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
            Cols.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
            Cols.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
            ' Dated, DueDate and MfgDate all take the same grid date, formatted dd-MMM-yyyy and
            ' wrapped in # delimiters.
            Cols.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Cols.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Cols.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Cols.Add(New NewGlobalConstant.Galaxy("V1", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V1).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("V2", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V2).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("V3", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V3).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("V4", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V4).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("V5", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V5).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("V6", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V6).Value, 0)))
            Cols.Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_T1).Value)))
            Cols.Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_T2).Value)))
            Cols.Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_T3).Value)))
            Cols.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_T4).Value)))
            Cols.Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_T5).Value)))
            ' Separately from VchItemRef, this copies the row's V1 value into v16 of the
            ' VchJobDetails line with the same FormID and ItemSrNo.
            C_EQ.RunTmpSqlQueryExecute("update VchJobDetails set v16 = " & KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_V1).Value, 0) & " where FormID = '" & FormID & "' and ItemSrNo = " & KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value), 1)
            Cols.Add(New NewGlobalConstant.Galaxy("NepaliDate", KP_StringValue(GlobalConstant.SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value))))
            ' The financial-year label is the year of FYBegin, a hyphen, then that year plus one.
            Cols.Add(New NewGlobalConstant.Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
            StrSql = ""
            StrSql = StrSql & "UPDATE VchItemRef set "

            ' Joins the pairs into "col = value" items separated by commas, with no comma before
            ' the first.
            For J = 0 To Cols.Count - 1
                Dim val1 As NewGlobalConstant.Galaxy
                val1 = Cols.Item(J)
                If J > 0 Then
                    StrSql = StrSql & ","
                End If
                StrSql = StrSql & val1.ColumnName & " = " & val1.ColumnValue
                val1 = Nothing
            Next

            ' Each WHERE clause targets the skeleton row inserted above for this grid row through
            ' FormID, ItemCode, SrNo, Method and the ItemSrNo range. "Method <> 1" adds nothing
            ' beyond the Method equality that follows it.
            If RectypeAdjustID = 3 And (Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13) Then
                If AdjustmentConsumedItem = True Then
                    StrSql = StrSql & " where Method <> 1 and FormID = '" & FormID & "' and ItemSrNo > 1000  and SrNo = " & i + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 3 "
                Else
                    StrSql = StrSql & " where Method <> 1 and FormID = '" & FormID & "'  and ItemSrNo < 1000  and SrNo = " & i + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 3 "
                End If
            Else
                ' For consumed items the exact ItemSrNo (i+1001) is also matched. For non-consumed
                ' items only the range below 1000 is matched, so SrNo must be unique within that
                ' range.
                If AdjustmentConsumedItem = True Then
                    StrSql = StrSql & " where  Method <> 1 and ItemSrNo > 1000 and  FormID = '" & FormID & "' and ItemSrNo = " & (i + 1001).ToString() & " and SrNo = " & (i + 1).ToString() & " and ItemCode =  " & ItemMasterCode & " and Method = 2 "
                Else

                    StrSql = StrSql & " where Method <> 1 and ItemSrNo < 1000 and  FormID = '" & FormID & "' and SrNo = " & (i + 1).ToString() & " and ItemCode =  " & ItemMasterCode & " and Method = 2 "
                End If
            End If
            C_EQ.RunTmpSqlQueryExecute(StrSql, 1)

        Next
        Exit Sub
' Re-raises the original error number, source and description, so the caller sees the same error.
ERR1:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
End Class
