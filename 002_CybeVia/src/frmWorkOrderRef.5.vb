' Saves the reference grid of this work-order form into the VchItemRef table, and handles closing
' the form and its keyboard shortcuts. For each grid row, InsertInputRefrences first inserts a
' minimal row and then updates that same row with a full SET clause built from column/value pairs.
' The UPDATE finds the row by the key values the INSERT just wrote, so the two statements must run
' in that order for each row. Both statements read form-level state (FormID, PartyCode,
' ItemMasterCode, MCCode, RecTypeID and others) that must be set before saving.
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form



    ' if it is Left Join of Item = Input, then this sub-routine will fill the 'Fresh' RawItem
    Private Sub InsertInputRefrences()
        ' Any runtime error jumps to the handler at the end and is rethrown as an exception, so
        ' the caller sees the failure; rows written before the error stay in the table.
        On Error GoTo ErrHandler
        Dim rsTmp As ADODB.Recordset

        Dim Sql As String
        Dim i As Integer
        Dim SQLQuery As String
        Dim MySplit As List(Of NewGlobalConstant.Galaxy)
        Dim RefNo, ParaSrno, PreDefined1, PreDefined2, PreDefined3, PreDefined4, PreDefined5 As String
        Dim k As Integer
        Dim J As Integer

        Dim oType As Type
        Dim RecID As System.Guid
        RecID = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rsTmp = New ADODB.Recordset

        ' Rows are written in grid order, and a row's SrNo is i + 1; for example, the third row (i
        ' = 2) gets SrNo 3. The sub returns at the first row whose RefNo cell is Nothing, so no
        ' later rows are written.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = Nothing Then Exit Sub
            ' A row with a blank ItemSrno takes row 0's value, and that stored value is what both
            ' the INSERT and the UPDATE's WHERE then use.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSrno).Value
            End If

            ' The INSERT writes Method = 1 and T3 = 1 so that the UPDATE below can find the row.
            ' FormID has its quotes doubled, while the other values are joined in without quotes
            ' and so must be numeric.
            SQLQuery = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method,ItemSrNo,PartyCode,T3,RecType,McCode) VALUES " & _
                        " ('" & Replace(FormID, "'", "''") & "'," & i + 1 & "," & ItemMasterCode & ",1, " & KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) & _
                        " , " & PartyCode & ",1," & RecTypeID & "," & MCCode & " )"
            rsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQLQuery, 1)
            ' Each pair's value is joined into the SQL text exactly as given, so every value must
            ' already be a valid SQL literal; the dates below carry their own # delimiters for
            ' this reason.
            MySplit = New List(Of NewGlobalConstant.Galaxy)
            MySplit.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
            MySplit.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(VchNo)))
            MySplit.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(i) + 1))
            MySplit.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)))
            MySplit.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value)))

            ' A zero or empty RefCode cell is set to 0, but the RefCode column is filled from the
            ' Input_RefCode cell.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = 0
            MySplit.Add(New NewGlobalConstant.Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Input_RefCode).Value)))

            MySplit.Add(New NewGlobalConstant.Galaxy("Method", tmpMethod))
            MySplit.Add(New NewGlobalConstant.Galaxy("RecType", RecTypeID))
            MySplit.Add(New NewGlobalConstant.Galaxy("AdjRecType", RectypeAdjustID))
            MySplit.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
            MySplit.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
            MySplit.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
            MySplit.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
            MySplit.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
            MySplit.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
            MySplit.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
            MySplit.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
            MySplit.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
            MySplit.Add(New NewGlobalConstant.Galaxy("V1", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Wastage).Value, 0)))
            ' Worker and Machine are stored as master codes, looked up from the names in the cells
            ' through MasterName2Code with fixed group numbers.
            MySplit.Add(New NewGlobalConstant.Galaxy("V2", GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value, 210, 0)))
            MySplit.Add(New NewGlobalConstant.Galaxy("V3", GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Machine).Value, 211, 0)))
            MySplit.Add(New NewGlobalConstant.Galaxy("V4", ProcessCode))
            MySplit.Add(New NewGlobalConstant.Galaxy("V5", WorkingArea))
            MySplit.Add(New NewGlobalConstant.Galaxy("V6", ModeType))
            MySplit.Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value)))
            MySplit.Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_LabourCharges).Value)))
            MySplit.Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue("1")))
            MySplit.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue(WastageType)))
            MySplit.Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue("")))
            MySplit.Add(New NewGlobalConstant.Galaxy("NepaliDate", KP_StringValue(GlobalConstant.SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value))))
            ' The fiscal-year text is built from the year of FYBegin; because + binds tighter than
            ' &, an FYBegin in 2023 gives "2023-2024".
            MySplit.Add(New NewGlobalConstant.Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))

            ' The raw parameter text is taken from the grid here; some of it may be replaced by a
            ' code just below.
            PreDefined1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
            PreDefined2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
            PreDefined3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
            PreDefined4 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
            PreDefined5 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value


            ' The configuration is loaded again for every row from ItemGrpCode. Only the first
            ' SrNo parameters are checked, and only those flagged as predefined are replaced by
            ' the "@#@#@#" marker followed by the code found for their name. For example, with
            ' SrNo = 2 and only Predefine2 = 1, only Para2 is converted.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            For k = 0 To ConfigParam.SrNo - 1
                If (k = 0 And ConfigParam.Predefine1 = 1) Then
                    PreDefined1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(PreDefined1, 1, 0, ItemGrpCode)
                ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                    PreDefined2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(PreDefined2, 2, 0, ItemGrpCode)
                ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                    PreDefined3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(PreDefined3, 3, 0, ItemGrpCode)
                ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                    PreDefined4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(PreDefined4, 4, 0, ItemGrpCode)
                ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                    PreDefined5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(PreDefined5, 5, 0, ItemGrpCode)
                End If
            Next
            MySplit.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(PreDefined1)))
            MySplit.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(PreDefined2)))
            MySplit.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(PreDefined3)))
            MySplit.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(PreDefined4)))
            MySplit.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(PreDefined5)))
            MySplit.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ParaSrno).Value)))
            ' Dated comes from the form, while DueDate and MfgDate both come from the row's Date
            ' cell, which CDate must be able to convert.
            MySplit.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
            MySplit.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            MySplit.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Sql = ""
            Sql += "UPDATE VchItemRef set "
            ' Joins the pairs as "column = value", with a comma before every pair except the
            ' first.
            For J = 0 To MySplit.Count - 1
                Dim ResVal = MySplit.Item(J)
                If (J > 0) Then Sql += ","
                Sql += ResVal.ColumnName & " = " & ResVal.ColumnValue
                ResVal = Nothing
            Next J
            ' The WHERE repeats the INSERT's key values (FormID, SrNo, T3, PartyCode, ItemCode,
            ' Method, ItemSrNo, McCode), with RecType matched as 41.
            Sql = Sql & " where  FormID='" & Replace(FormID, "'", "''") & "' and RecType=41 and SrNo = " & i + 1 & " and T3='1'  and PartyCode = " & PartyCode & " and ItemCode =  " & ItemMasterCode & " and Method = 1 and  ItemSrNo = " & KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) & " and McCode=" & MCCode
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        Next

        Exit Sub
ErrHandler:
        Throw Err.GetException()
    End Sub


    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape sets CompInfo.YesNoClick to 0 before closing the form. Alt+S or F2 calls the save
    ''' handler directly, passing the key event arguments through as EventArgs.
    ''' </summary>
    Private Sub frmWorkOrderRef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            Close()
        ElseIf ((e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2) Then
            cmdSave_Click(sender, e)
        End If
    End Sub


End Class
