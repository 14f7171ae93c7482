' Saves the work-order reference grid into the VchItemRef table as SQL text run through
' C_EQ.RunTmpSqlQueryExecute. It first deletes the voucher's stored rows whose item serial numbers
' appear in the grid. Then, for each filled row, it deletes the matching record, inserts a record
' holding only the key columns, and updates that record with the row's quantities, codes,
' parameters and dates. Both passes stop at the first row whose RefNo cell is Nothing. Form-level
' values such as FormID, Vchcode, PartyCode, ItemMasterCode, MCCode, ProcessCode and ModeType
' supply the keys for every statement, so they must be set before the save runs.
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

#Region "Variable Of Main GridData"

#End Region


    Private Sub InsertGridMCChanges()

        ' If any statement raises an error, control jumps to the message box and the remaining
        ' rows are skipped. Deletes, inserts and updates that already ran stay in the table.
        On Error GoTo ErrHandler

        Dim strSql As String, strSql1 As String
        Dim Cntr As Integer
        Dim SrNo As Integer
        Dim pRecordSet As ADODB.Recordset
        Dim T_GList As List(Of Galaxy)
        Dim jj As Integer, intX As Integer

        pRecordSet = New ADODB.Recordset
        ' Single quotes are doubled so that FormID can sit inside the quoted SQL literals used in
        ' every WHERE clause and in the insert.
        Dim SafeFormID As String = Replace(FormID, "'", "''")

        strSql1 = ""
        ' This first pass gathers ItemSrno values as a comma-led list, for example ",5,7". It also
        ' fills an empty TrackingNo with VchNo, so the T1 column written later is not blank.
        For Cntr = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_RefNo).Value = Nothing Then Exit For
            strSql1 = strSql1 & "," & KP_LongValue(KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_ItemSrno).Value)
            If KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_TrackingNo).Value = Nothing Or _
            KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_TrackingNo).Value = "" Then KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_TrackingNo).Value = VchNo
        Next

        ' Drops the leading comma, so ",5,7" becomes "5,7". With no rows the list becomes "0",
        ' which keeps the IN clause valid.
        If strSql1 = "" Then strSql1 = "0" Else strSql1 = Microsoft.VisualBasic.Right(strSql1, strSql1.Length - 1)

        ' Clears every RecType 41 row of this voucher for the listed item serial numbers before
        ' the rows are written again.
        strSql = "Delete from  VchItemRef where " & _
         "  FormID='" & SafeFormID & "' and RecType=41 and Vchcode = " & Vchcode & _
         "  and ItemSrNo  In ( " & strSql1 & ")  "
        pRecordSet = C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        For Cntr = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The same stop rule as the first pass applies, so exactly the rows gathered there are
            ' rewritten here. Exit Sub also skips the final Exit Sub.
            If KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_RefNo).Value = Nothing Then
                Exit Sub
            End If

            ' *** DELETION FROM MCCHANGES *** 
            strSql = "Delete from  VchItemRef where " & _
             "  FormID='" & SafeFormID & "' and RecType=41 and PartyCode = " & PartyCode & " and  ItemCode =  " & ItemMasterCode & _
             "  and Method = 1 and   v4 =" & ProcessCode & "  and v6 = " & ModeType & _
             " and ItemSrNo = " & KP_LongValue(KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_ItemSrno).Value) & _
             " and SrNo = " & Cntr + 1 & " and McCode=" & MCCode & " and v4 = " & ProcessCode
            pRecordSet = C_EQ.RunTmpSqlQueryExecute(strSql, 1)

            ' A row with a blank ItemSrno takes row 0's value, so its key columns are not empty.
            If Len(KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_ItemSrno).Value) = 0 Then
                KpGridW1.Grid.Rows(Cntr).Cells(GrdTag_ItemSrno).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSrno).Value
            End If

            '*** INSERTION TO MCCHANGES ***

            SrNo = Cntr
            ' Only the key columns are inserted here. Every other column is set by the UPDATE
            ' below, whose WHERE clause repeats these keys.
            strSql = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method,ItemSrNo," & _
            "PartyCode,RecType,McCode) VALUES "

            strSql = strSql & " ('" & SafeFormID & "'," & SrNo + 1 & "," & _
            ItemMasterCode & ",1, " & _
            KP_LongValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemSrno).Value) & _
            " , " & PartyCode & " ," & _
            RecTypeID & "," & MCCode & ")"

            pRecordSet = C_EQ.RunTmpSqlQueryExecute(strSql, 1)

            ' *** UPDATION TO MCCHANGES ** 
            T_GList = New List(Of Galaxy)

            T_GList.Add(New Galaxy("Vchcode", Vchcode))
            T_GList.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
            T_GList.Add(New Galaxy("SrNo", KP_LongValue(SrNo) + 1))
            T_GList.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefNo).Value)))
            T_GList.Add(New Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemSrno).Value)))
            ' A RefCode that evaluates to 0 or is Nothing is stored as 0 in the grid cell, so the
            ' value written is numeric.
            If Val(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefCode).Value = 0
            T_GList.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefCode).Value)))
            T_GList.Add(New Galaxy("Method", tmpMethod))
            T_GList.Add(New Galaxy("RecType", RecTypeID))
            T_GList.Add(New Galaxy("AdjRecType", RectypeAdjustID))
            T_GList.Add(New Galaxy("VchType", Vchtype))
            T_GList.Add(New Galaxy("PartyCode", PartyCode))
            T_GList.Add(New Galaxy("ItemCode", ItemMasterCode))
            T_GList.Add(New Galaxy("MCCode", MCCode))
            T_GList.Add(New Galaxy("BinCode", BinCode))
            T_GList.Add(New Galaxy("RefGrp", 0))


            T_GList.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_MainQty).Value, 0)))
            T_GList.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_AltQty).Value, 0)))
            T_GList.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_SubQty).Value, 0)))
            T_GList.Add(New Galaxy("V1", KP_DoubleValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Wastage).Value, 0)))
            ' Worker and Machine cells hold names. MasterName2Code turns each into a code, using
            ' master type 210 for Worker and 211 for Machine.
            T_GList.Add(New Galaxy("V2", C_MS.MasterName2Code(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Worker).Value, 210, 0)))
            T_GList.Add(New Galaxy("V3", C_MS.MasterName2Code(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Machine).Value, 211, 0)))
            T_GList.Add(New Galaxy("V4", ProcessCode))
            T_GList.Add(New Galaxy("V5", WorkingArea))
            T_GList.Add(New Galaxy("V6", ModeType))
            T_GList.Add(New Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_TrackingNo).Value)))
            T_GList.Add(New Galaxy("T2", KP_StringValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_LabourCharges).Value)))

            T_GList.Add(New Galaxy("T3", KP_StringValue("")))
            T_GList.Add(New Galaxy("T4", KP_StringValue(WastageType)))
            T_GList.Add(New Galaxy("T5", KP_StringValue("")))
            T_GList.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Date).Value))))
            ' The fiscal-year text is built from the year of FYBegin and the following year, so a
            ' begin year Y gives "Y-(Y+1)".
            T_GList.Add(New Galaxy("NepaliFY", KP_StringValue(CStr(Year(CompanyInfoIxdatix.FYBegin)) & "-" & CStr(Year(CompanyInfoIxdatix.FYBegin) + 1))))

            Dim para1 As String = KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param1).Value
            Dim para2 As String = KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param2).Value
            Dim para3 As String = KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param3).Value
            Dim para4 As String = KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param4).Value
            Dim para5 As String = KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param5).Value
            ' Only the first ConfigParam.SrNo parameter slots are examined. For example, with SrNo
            ' = 3, para4 and para5 keep their grid text. A slot whose Predefine flag is 1 has its
            ' name replaced by "@#@#@#" followed by its code.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For intX = 0 To ConfigParam.SrNo - 1
                If intX = 0 And ConfigParam.Predefine1 = 1 Then
                    para1 = "@#@#@#" & C_MS.MasterParaName2Code(para1, 1, 0, ItemGrpCode)
                ElseIf intX = 1 And ConfigParam.Predefine2 = 1 Then
                    para2 = "@#@#@#" & C_MS.MasterParaName2Code(para2, 2, 0, ItemGrpCode)
                ElseIf intX = 2 And ConfigParam.Predefine3 = 1 Then
                    para3 = "@#@#@#" & C_MS.MasterParaName2Code(para3, 3, 0, ItemGrpCode)
                ElseIf intX = 3 And ConfigParam.Predefine4 = 1 Then
                    para4 = "@#@#@#" & C_MS.MasterParaName2Code(para4, 4, 0, ItemGrpCode)
                ElseIf intX = 4 And ConfigParam.Predefine5 = 1 Then
                    para5 = "@#@#@#" & C_MS.MasterParaName2Code(para5, 5, 0, ItemGrpCode)
                End If
            Next
            ' A predefined parameter whose code came back as 0 is stored as an empty string rather
            ' than as the marker followed by 0.
            If para1 = "@#@#@#" & "0" Then para1 = ""
            If para2 = "@#@#@#" & "0" Then para2 = ""
            If para3 = "@#@#@#" & "0" Then para3 = ""
            If para4 = "@#@#@#" & "0" Then para4 = ""
            If para5 = "@#@#@#" & "0" Then para5 = ""

            T_GList.Add(New Galaxy("Para1", KP_StringValue(para1)))
            T_GList.Add(New Galaxy("Para2", KP_StringValue(para2)))
            T_GList.Add(New Galaxy("Para3", KP_StringValue(para3)))
            T_GList.Add(New Galaxy("Para4", KP_StringValue(para4)))
            T_GList.Add(New Galaxy("Para5", KP_StringValue(para5)))
            T_GList.Add(New Galaxy("ParaItemSrno", Val(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ParaSrno).Value)))

            ' Dates are written as dd-MMM-yyyy wrapped in # signs. DueDate and MfgDate both come
            ' from the row's Date cell, and Dated comes from the form.
            T_GList.Add(New Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
            T_GList.Add(New Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            T_GList.Add(New Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            strSql = ""
            strSql = strSql & "UPDATE VchItemRef set "
            ' The SET clause joins the pairs with commas. A comma goes before every pair except
            ' the first.
            For jj = 0 To T_GList.Count - 1
                Dim ConfigCode As Galaxy = T_GList(jj)
                If jj > 0 Then strSql = strSql & ","
                strSql = strSql & ConfigCode.ColumnName & " = " & ConfigCode.ColumnValue
                ConfigCode = Nothing
            Next

            ' The WHERE clause uses the same FormID, SrNo, PartyCode, ItemCode, Method and
            ' ItemSrNo values as the insert, and tests RecType=41.
            strSql = strSql & " where  " & _
            "  FormID='" & SafeFormID & "' and  RecType=41 and SrNo = " & SrNo + 1 & " and PartyCode = " & PartyCode & " and ItemCode =  " & ItemMasterCode & " and Method = 1 and " & _
            " ItemSrNo = " & KP_LongValue(KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemSrno).Value) & _
            " and McCode=" & MCCode

            pRecordSet = C_EQ.RunTmpSqlQueryExecute(strSql, 1)
        Next

        Exit Sub

ErrHandler:
        MsgBox(Err.Description, , "Error During Saving")
    End Sub

End Class
