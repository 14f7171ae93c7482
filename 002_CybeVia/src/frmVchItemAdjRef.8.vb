' Saves one grid row of the form into the temporary VchItemRef table, keyed by FormID, a row
' serial and ItemMasterCode, and then calls RecalculateGrid. When Vchtype is 8 the work is handed
' to UpdateRowSetting_StkJournl. Otherwise the code first makes sure a matching row exists, then
' gathers column/value pairs from the grid cells. Parameters flagged as predefined in the item
' group's configuration are turned into codes. For RectypeID 41, T and V values are copied from a
' Method 1 reference row into both the pairs and the grid. The pairs then form a single UPDATE.
Imports GALRAZO
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

#Region "Variables"
    'Used in Remittance Dispatch. 


#End Region

    ''' <summary>
    ''' GridRowIndex is zero-based and every stored SrNo is GridRowIndex + 1, so grid row 0 is SrNo
    ''' 1 in the lookup, the insert and the final UPDATE.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)
        If Vchtype = 8 Then
            UpdateRowSetting_StkJournl(GridRowIndex)
        Else
            'SalesChln. Update all grid data into VchItemRef. Later this data will pass for Price Calculation.
            ' Note: Record will update based upon SrNo and not Itemcode. If ItemCode is different after selection from Hotkey change.
            Dim Rs1 As ADODB.Recordset
            Rs1 = New ADODB.Recordset
            Dim Rs2 As ADODB.Recordset
            Rs2 = New ADODB.Recordset

            Dim MyQry As String
            ' FormID has its single quotes doubled so it can sit inside the SQL literal; SrNo and
            ' ItemMasterCode are joined in without quotes, so both are used as numbers.
            MyQry = "Select * from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & ItemMasterCode
            Rs1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(MyQry, 1)

            Dim StrSql As String
            StrSql = ""

            ' When no row matches the key, a skeleton row is inserted with Method 2. The final
            ' UPDATE only touches rows whose Method is not 1, so without this insert it would
            ' change nothing for a new row.
            If Rs1.RecordCount = 0 Then
                StrSql = "Insert into  VchItemRef (FormID ,SrNo,ItemCode,Method ) VALUES "
                StrSql = StrSql & " ( '" & Replace(FormID, "'", "''") & "' ," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"

                Rs1 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(StrSql, 1)

            End If

            ' The order items are added here is the order of the assignments in the SET clause
            ' built further down.
            Dim sGalaxy As List(Of Galaxy) = New List(Of Galaxy)
            sGalaxy.Add(New Galaxy("SrNo", KP_LongValue(CStr(GridRowIndex + 1))))
            sGalaxy.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefNo).Value)))
            sGalaxy.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value)))
            If Vchtype = Vchtype Then
                sGalaxy.Add(New Galaxy("ItemCode", ItemMasterCode))
                sGalaxy.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                sGalaxy.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                sGalaxy.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            ElseIf Vchtype = 4 Then
                sGalaxy.Add(New Galaxy("ItemCode", ItemMasterCode))
                sGalaxy.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1, 0)))
                sGalaxy.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1, 0)))
                sGalaxy.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1, 0)))
            ElseIf Vchtype = 11 Then
                sGalaxy.Add(New Galaxy("ItemCode", ItemMasterCode))
                sGalaxy.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                sGalaxy.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                sGalaxy.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            Else 'PurchaseChln. 
                sGalaxy.Add(New Galaxy("ItemCode", ItemMasterCode))
                sGalaxy.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                sGalaxy.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                sGalaxy.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            End If

            ' Slots 0 to 4 take the five parameter cells of the row as text, before any
            ' name-to-code conversion.
            Dim Param(5) As String

            Param(0) = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param1).Value)
            Param(1) = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param2).Value)
            Param(2) = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param3).Value)
            Param(3) = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param4).Value)
            Param(4) = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param5).Value)

            ' The configuration is reloaded for ItemGrpCode on every call. ConfigParam.SrNo limits
            ' how many parameter slots the loop checks: if it is 0, no slot is converted, and any
            ' jx of 5 or more matches no branch.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

            For jx As Integer = 0 To ConfigParam.SrNo - 1
                If jx = 0 And ConfigParam.Predefine1 = 1 Then
                    ' A predefined parameter stores the code returned by MasterParaName2Code, with
                    ' the "@#@#@#" prefix, in place of the typed name; the second argument is the
                    ' parameter position, 1 to 5. For example, with SrNo = 3 and only Predefine2 =
                    ' 1, just Param(1) is converted, while Param(0) and Param(2) stay as typed.
                    Param(jx) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Param(jx), 1, 0, ItemGrpCode)
                ElseIf jx = 1 And ConfigParam.Predefine2 = 1 Then
                    Param(jx) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Param(jx), 2, 0, ItemGrpCode)
                ElseIf jx = 2 And ConfigParam.Predefine3 = 1 Then
                    Param(jx) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Param(jx), 3, 0, ItemGrpCode)
                ElseIf jx = 3 And ConfigParam.Predefine4 = 1 Then
                    Param(jx) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Param(jx), 4, 0, ItemGrpCode)
                ElseIf jx = 4 And ConfigParam.Predefine5 = 1 Then
                    Param(jx) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Param(jx), 5, 0, ItemGrpCode)
                End If
            Next

            ' Para1 to Para5 receive the converted codes or the raw cell text, whichever the loop
            ' left in each slot.
            sGalaxy.Add(New Galaxy("Para1", KP_StringValue(Param(0))))
            sGalaxy.Add(New Galaxy("Para2", KP_StringValue(Param(1))))
            sGalaxy.Add(New Galaxy("Para3", KP_StringValue(Param(2))))
            sGalaxy.Add(New Galaxy("Para4", KP_StringValue(Param(3))))
            sGalaxy.Add(New Galaxy("Para5", KP_StringValue(Param(4))))

            sGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Amount).Value, 0)))

            ' For RectypeID 41, the reference row is looked up by RefCode alone, with Method 1 and
            ' no FormID filter. It uses RunSqlQueryReturn, not the temporary-table call, and only
            ' the current record's fields are read.
            If RectypeID = 41 Then
                'Stock journal.  If Consumption then Get the V values in the grid from VchItemRef table
                Rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * from VchItemRef where  method = 1 and refcode  = " & KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value) & " ", 1)
                If Rs2.RecordCount > 0 Then
                    sGalaxy.Add(New Galaxy("T1", KP_StringValue(Rs2.Fields("T1").Value)))
                    sGalaxy.Add(New Galaxy("T2", KP_StringValue(Rs2.Fields("T2").Value)))
                    sGalaxy.Add(New Galaxy("T3", KP_StringValue(Rs2.Fields("T3").Value)))
                    sGalaxy.Add(New Galaxy("T4", KP_StringValue(Rs2.Fields("T4").Value)))
                    sGalaxy.Add(New Galaxy("T5", KP_StringValue(Rs2.Fields("T5").Value)))

                    ' V1 to V6 fall back to 0 and T1 to T5 go through KP_StringValue, so empty
                    ' reference fields still produce a value in the SET clause.
                    sGalaxy.Add(New Galaxy("V1", KP_DoubleValue(Rs2.Fields("V1").Value, 0)))
                    sGalaxy.Add(New Galaxy("V2", KP_DoubleValue(Rs2.Fields("V2").Value, 0)))
                    sGalaxy.Add(New Galaxy("V3", KP_DoubleValue(Rs2.Fields("V3").Value, 0)))
                    sGalaxy.Add(New Galaxy("V4", KP_DoubleValue(Rs2.Fields("V4").Value, 0)))
                    sGalaxy.Add(New Galaxy("V5", KP_DoubleValue(Rs2.Fields("V5").Value, 0)))
                    sGalaxy.Add(New Galaxy("V6", KP_DoubleValue(Rs2.Fields("V6").Value, 0)))

                    'Ass Value. Cost Value . Will be available here in Rs2.

                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V1).Value = Rs2.Fields("V1").Value
                    ' The same reference values are written back into the grid cells, so the row
                    ' shows what is being saved.
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V2).Value = Rs2.Fields("V2").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V3).Value = Rs2.Fields("V3").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V4).Value = Rs2.Fields("V4").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V5).Value = Rs2.Fields("V5").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V6).Value = Rs2.Fields("V6").Value

                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T1).Value = Rs2.Fields("T1").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T2).Value = Rs2.Fields("T2").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T3).Value = Rs2.Fields("T3").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T4).Value = Rs2.Fields("T4").Value
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T5).Value = Rs2.Fields("T5").Value

                End If

            End If

            ' The SET clause is built by joining each ColumnName = ColumnValue pair with a comma;
            ' no comma goes before the first pair.
            MyQry = ""
            MyQry = MyQry & "UPDATE VchItemRef set "
            For jx As Integer = 0 To sGalaxy.Count - 1
                Dim row As Galaxy
                row = sGalaxy(jx)
                If jx > 0 Then MyQry = MyQry & ","
                MyQry = MyQry & row.ColumnName & " = " & row.ColumnValue
                row = Nothing
            Next

            ' The WHERE clause reuses the lookup key and adds Method <> 1, so the Method 1
            ' reference rows read above are never overwritten by this update.
            MyQry = MyQry & " where Method <> 1 and  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(MyQry, 1)
            ' RecalculateGrid is called only after the UPDATE has been executed.
            RecalculateGrid()

        End If
    End Sub

End Class
