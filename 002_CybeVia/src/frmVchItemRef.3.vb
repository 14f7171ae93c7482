' Writes the item reference grid of the form into the VchItemRef table for the current FormID and
' ItemMasterCode. It first deletes the existing Method 1 rows for that form and item. Then, for
' each grid row, it inserts a key-only row and fills that row with one UPDATE whose SET list is
' built from column/value pairs. Those values come from the grid cells and from form-level fields
' such as RecTypeID, RectypeAdjustID, Vchtype, MIRecType, PartyCode and MCCode. The delete must
' run before the inserts, and each insert before its update, because the update finds its row only
' by the key the insert wrote.
Option Explicit On

Imports GALRAZO
Imports CybeVia.NewGlobalConstant.Galaxy

Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called with no arguments and reads all of its input from form fields and KpGridW1. It also
    ''' writes defaults back into some grid cells as it goes.
    ''' </summary>
    Private Sub InsertGridMCChanges()

        ' Any failing statement from here on is skipped and execution carries on with the next
        ' line, so a failed insert or update does not stop later rows or raise an error to the
        ' caller.
        On Error Resume Next
        Err.Clear()
        ' rsTemp only receives the return value of each RunTmpSqlQueryExecute call and is never
        ' read afterwards.
        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset
        Dim sql As String
        Dim i As Integer
        Dim GCnt As List(Of NewGlobalConstant.Galaxy)
        Dim ParaCode1 As String
        Dim ParaCode2 As String
        Dim ParaCode3 As String
        Dim ParaCode4 As String
        Dim ParaCode5 As String
        Dim cnt1 As Integer
        ' Single quotes are doubled so FormID can sit inside a quoted SQL literal; for example a'b
        ' becomes a''b. ItemMasterCode is concatenated without quotes, so it must be numeric.
        Dim sqlFormID As String = Replace(FormID, "'", "''")

        ' Removes every Method 1 row for this form and item, whatever its RecType, so the grid can
        ' be rewritten from scratch.
        rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & "  and Method = 1 ", 1)

        ' The first matching branch picks one RecType to clear for this form and item. RecTypeID
        ' 1, 2, 16 or 17 clears its own RecType, and RecTypeID 50 or RectypeAdjustID 51 both clear
        ' RecType 50. The remaining branches map Vchtype and MIRecType pairs to fixed RecTypes;
        ' for example Vchtype 32 clears RecType 15.
        If RecTypeID = 1 Or RecTypeID = 2 Or RecTypeID = 16 Or RecTypeID = 17 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1", 1)

        ElseIf RecTypeID = 50 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 50 & " and Method = 1", 1)
        ElseIf RectypeAdjustID = 51 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 50 & " and Method = 1", 1)

        ElseIf (Vchtype = 12 Or Vchtype = 13) Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 4 & " and Method = 1", 1)

        ElseIf (Vchtype = 32) Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 15 & " and Method = 1", 1)

        ElseIf Vchtype = 31 And MIRecType = 22 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 10 & " and Method = 1", 1)

            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & "  and Method = 1", 1)

        ElseIf Vchtype = 31 And MIRecType = 23 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 15 & " and Method = 1", 1)

        ElseIf Vchtype = 31 And MIRecType = 24 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 22 & " and Method = 1", 1)

        ElseIf Vchtype = 11 And MIRecType = 16 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 16 & " and Method = 1", 1)

        ElseIf Vchtype = 4 And RecTypeID = 25 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 25 & " and Method = 1", 1)

        ElseIf Vchtype = 4 And MIRecType = 17 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 17 & " and Method = 1", 1)

        ElseIf Vchtype = 11 And MIRecType = 0 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 6 & " and Method = 1", 1)

        ElseIf Vchtype = 11 And MIRecType = 2 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 3 & " and Method = 1", 1)

        ElseIf Vchtype = 11 And MIRecType = 2 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 5 & " and Method = 1", 1)

        ElseIf Vchtype = 4 And MIRecType = 0 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 7 & " and Method = 1", 1)

        ElseIf (Vchtype = 4 Or Vchtype = 11) And (Not MIRecType = 0) Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 3 & " and Method = 1", 1)

        ElseIf Vchtype = 9 Or Vchtype = 2 Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & 1 & " and Method = 1", 1)


        End If


        rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & sqlFormID & "' and FormID = '" & sqlFormID & "' and ItemCode =  " & ItemMasterCode & "  and Method = 1", 1)


        ' The grid index i is reused as the SrNo key of the stored row, so rows are numbered from
        ' 0 in grid order.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row whose RefNo cell is empty ends the whole method. Rows after it are not
            ' saved, even if they hold data.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = Nothing Then Exit Sub

            ' This inserts only the key columns. The UPDATE built below fills in everything else
            ' for this same key.
            sql = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
            sql += " ('" & sqlFormID & "'," & i & "," & ItemMasterCode & ",1  )"
            rsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)

            ' A fresh list is made for each row, so no column/value pairs carry over from the
            ' previous row.
            GCnt = New List(Of NewGlobalConstant.Galaxy)

            GCnt.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
            GCnt.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(VchNo)))
            GCnt.Add(New NewGlobalConstant.Galaxy("SrNo", NewGlobalConstant.KP_LongValue(i)))
            GCnt.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)))
            ' An empty item serial cell is written back into the grid as -1 before it is stored.
            ' The grid itself changes as a side effect of saving.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = -1

            GCnt.Add(New NewGlobalConstant.Galaxy("ItemSrNo", NewGlobalConstant.KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value)))
            ' A RefCode that is empty or has numeric value 0 is normalised to 0 in the grid, so
            ' the stored RefCode is never empty.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = 0

            GCnt.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Method", tmpMethod))
            GCnt.Add(New NewGlobalConstant.Galaxy("RecType", RecTypeID))
            GCnt.Add(New NewGlobalConstant.Galaxy("AdjRecType", RectypeAdjustID))
            ' The JobProcess value is stored in column V4 only for these RecType and adjustment
            ' type combinations. For all other types, V4 is left out of the SET list.
            If RectypeAdjustID = 35 Or RectypeAdjustID = 50 Or RecTypeID = 50 Or RecTypeID = 52 Then
                GCnt.Add(New NewGlobalConstant.Galaxy("V4", JobProcess))
            End If


            GCnt.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
            ' In adjustment type 50 on voucher type 4, the party column takes the MCCode value
            ' instead of PartyCode.
            If RectypeAdjustID = 50 And Vchtype = 4 Then
                GCnt.Add(New NewGlobalConstant.Galaxy("PartyCode", MCCode))
            Else
                GCnt.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
            End If

            ' RecTypeID 12 and 29 store the configured default job work item in place of
            ' ItemMasterCode. This changes ItemCode in the stored row, not the key the WHERE
            ' clause matches on.
            If RecTypeID = 12 Then
                GCnt.Add(New NewGlobalConstant.Galaxy("ItemCode", ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem))
            ElseIf RectypeAdjustID = 50 Then
                GCnt.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
            ElseIf RecTypeID = 29 Then
                GCnt.Add(New NewGlobalConstant.Galaxy("ItemCode", ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem))
            Else
                GCnt.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
            End If


            GCnt.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
            GCnt.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
            GCnt.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))

            GCnt.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
            GCnt.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
            GCnt.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 0)))
            GCnt.Add(New NewGlobalConstant.Galaxy("MarkupPrice", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_JobCharges).Value, 0)))

            ' Parameter cells are read as entered text. They may be replaced below with a prefixed
            ' code.
            ParaCode1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
            ParaCode2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
            ParaCode3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
            ParaCode4 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
            ParaCode5 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value

            ' The configuration depends only on ItemGrpCode, so each row reloads the same
            ' settings.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            ' ConfigParam.SrNo sets how many parameter slots are checked. A slot whose Predefine
            ' flag is 1 has its name turned into a master code with the fixed marker prefix in
            ' front. For example, with SrNo = 2, Predefine1 = 1 and Predefine2 = 0, only ParaCode1
            ' is converted. With SrNo = 0, nothing is converted.
            For cnt1 = 0 To ConfigParam.SrNo - 1
                If cnt1 = 0 And ConfigParam.Predefine1 = 1 Then
                    ParaCode1 = "@#@#@#" & C_MS.MasterParaName2Code(ParaCode1, 1, 0, ItemGrpCode)
                ElseIf cnt1 = 1 And ConfigParam.Predefine2 = 1 Then
                    ParaCode2 = "@#@#@#" & C_MS.MasterParaName2Code(ParaCode2, 2, 0, ItemGrpCode)
                ElseIf cnt1 = 2 And ConfigParam.Predefine3 = 1 Then
                    ParaCode3 = "@#@#@#" & C_MS.MasterParaName2Code(ParaCode3, 3, 0, ItemGrpCode)
                ElseIf cnt1 = 3 And ConfigParam.Predefine4 = 1 Then
                    ParaCode4 = "@#@#@#" & C_MS.MasterParaName2Code(ParaCode4, 4, 0, ItemGrpCode)
                ElseIf cnt1 = 4 And ConfigParam.Predefine5 = 1 Then
                    ParaCode5 = "@#@#@#" & C_MS.MasterParaName2Code(ParaCode5, 5, 0, ItemGrpCode)
                End If

            Next

            GCnt.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(ParaCode1)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(ParaCode2)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(ParaCode3)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(ParaCode4)))
            GCnt.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(ParaCode5)))

            ' Val turns an empty or non-numeric cell into 0.
            GCnt.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ParaSrno).Value)))


            GCnt.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))

            GCnt.Add(New NewGlobalConstant.Galaxy("v6", NewGlobalConstant.KP_LongValue(JobRefcode)))  ' job Reference code

            GCnt.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value)))
            GCnt.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue(JobCardNoTrack)))

            ' Dates are formatted as dd-MMM-yyyy and wrapped in # marks, because the value text is
            ' placed into the SQL without further quoting.
            GCnt.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
            ' DueDate and MfgDate both come from the same grid date column, converted by
            ' SetDateString_2_RomanDate.
            GCnt.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            GCnt.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            GCnt.Add(New NewGlobalConstant.Galaxy("NepaliDate", NewGlobalConstant.KP_StringValue(SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value))))
            ' Because + binds tighter than &, the second year is incremented before joining. A
            ' financial year beginning in year N gives the text N-(N+1).
            GCnt.Add(New NewGlobalConstant.Galaxy("NepaliFY", NewGlobalConstant.KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))

            ''----------------------------------------------------------------------------
            '' SQL Cursor string
            ''----------------------------------------------------------------------------

            sql = ""
            sql = sql & "UPDATE VchItemRef set "

            ' This joins the pairs as "column = value" separated by commas. For example, the first
            ' two pairs give "FormID = <value>,Vchcode = <value>". Values are appended as they
            ' stand, so each one must already be valid SQL literal text when it is added to the
            ' list.
            For cnt1 = 0 To GCnt.Count - 1
                Dim dr As NewGlobalConstant.Galaxy = GCnt(cnt1)
                If cnt1 > 0 Then sql = sql & ","
                sql = sql & dr.ColumnName & " = " & dr.ColumnValue
            Next

            ' Every branch matches the key row inserted above by FormID, SrNo, ItemMasterCode and
            ' Method 1. The WHERE clause is checked against the row's values before the SET list
            ' changes ItemCode or Method.
            If RecTypeID = 12 Then
                sql = sql & " where FormID = '" & sqlFormID & "' and SrNo = " & i & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
            ElseIf RectypeAdjustID = 50 Then
                sql = sql & " where FormID = '" & sqlFormID & "' and SrNo = " & i & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
            ElseIf RecTypeID = 29 Then
                sql = sql & " where FormID = '" & sqlFormID & "' and SrNo = " & i & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
            Else
                sql = sql & " where FormID = '" & sqlFormID & "' and SrNo = " & i & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
            End If

            ' The result of the update is not checked. Under On Error Resume Next, a failure
            ' leaves the row with only its key columns filled.
            C_EQ.RunTmpSqlQueryExecute(sql, 1)
        Next
    End Sub

End Class
