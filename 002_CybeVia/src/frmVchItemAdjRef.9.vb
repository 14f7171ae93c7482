' Saves one row of the reference-adjustment grid into the VchItemRef table, keyed by FormID, the
' 1-based grid row number and ItemMasterCode. The method first makes sure a matching row exists,
' inserting one with Method 2 if needed. It then gathers column/value pairs from the grid cells
' and the item group's parameter configuration into a Galaxy list, and turns that list into a
' single UPDATE. For RectypeID 41 it also copies the T and V values from a Method 1 row with the
' same RefCode into both the update and the grid, then recalculates the grid.
Imports ADODB
Imports GALRAZO
Partial Public Class frmVchItemAdjRef
    Inherits Form

    ''' <summary>
    ''' GridRowIndex is the 0-based grid index, and every SrNo written or matched is GridRowIndex +
    ''' 1. AdjustmentConsumedItem picks which of two ItemSrNo ranges the row belongs to, so consumed
    ''' and non-consumed entries for the same grid row are stored as separate records.
    ''' </summary>
    Private Sub UpdateRowSetting_StkJournl(ByVal GridRowIndex As Integer)
        ' Each Galaxy pairs a column name with its value. Order matters only for the comma
        ' placement when the SET list is built.
        Dim Fields As New List(Of Galaxy)
        Dim Para1 As String
        Dim Para2 As String
        Dim Para3 As String
        Dim Para4 As String
        Dim Para5 As String
        Dim Rst As ADODB.Recordset
        Dim RST1 As ADODB.Recordset
        RST1 = New ADODB.Recordset
        Rst = New ADODB.Recordset
        Dim Ctr As Integer
        Dim MstName() As String


        If AdjustmentConsumedItem = True Then
            ' Consumed-item rows are stored with ItemSrNo above 1000 and other rows below it. That
            ' lets the same SrNo exist once in each range without the two colliding.
            RST1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemSrNo > 1000 and FormID = '" & Replace(FormID, "'", "''") & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & ItemMasterCode, 1)
        Else
            RST1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemSrNo < 1000 and FormID = '" & Replace(FormID, "'", "''") & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & ItemMasterCode, 1)
        End If

        Dim SqlStr As String
        SqlStr = ""
        ' When no row matches, one is created so the UPDATE below has a target. The insert uses
        ' Method 2, which the UPDATE's Method <> 1 filter accepts.
        If RST1.RecordCount = 0 Then
            If AdjustmentConsumedItem = True Then
                SqlStr = "Insert into  VchItemRef (FormID ,ItemSrNo,SrNo,ItemCode,Method ) VALUES "
                ' The consumed offset is 1001. For example, GridRowIndex 2 inserts SrNo 3 with
                ' ItemSrNo 1003, and the matching non-consumed insert uses ItemSrNo 3.
                SqlStr = SqlStr & " ( '" & Replace(FormID, "'", "''") & "' ," & GridRowIndex + 1001 & "," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"
            Else
                SqlStr = "Insert into  VchItemRef (FormID ,ItemSrNo,SrNo,ItemCode,Method ) VALUES "
                SqlStr = SqlStr & " ( '" & Replace(FormID, "'", "''") & "' ," & GridRowIndex + 1 & "," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"
            End If

            RST1 = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        End If

        ' These three pairs are added unconditionally, so the SET list built later always has at
        ' least these columns.
        Fields.Add(New Galaxy("SrNo", KP_LongValue(GridRowIndex + 1)))
        Fields.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefNo).Value)))

        Fields.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value)))
        If Vchtype = Vchtype Then
            Fields.Add(New Galaxy("ItemCode", ItemMasterCode))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        ElseIf Vchtype = 4 Then
            Fields.Add(New Galaxy("ItemCode", ItemMasterCode))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1, 0)))
        ElseIf Vchtype = 11 Then
            Fields.Add(New Galaxy("ItemCode", ItemMasterCode))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        Else
            Fields.Add(New Galaxy("ItemCode", ItemMasterCode))
            Fields.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            Fields.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            Fields.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        End If

        ReDim MstName(5)
        Para1 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param1).Value
        Para2 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param2).Value
        Para3 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param3).Value
        Para4 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param4).Value
        Para5 = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Param5).Value
        ' ConfigParam holds the item group's parameter setup. SrNo gives how many parameter slots
        ' apply, and each PredefineN flag marks a slot whose grid text is a name to be converted
        ' into a master code.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Loop index Ctr 0 to 4 maps to Para1 to Para5. Slots whose Predefine flag is not 1, and
        ' any Ctr of 5 or more, leave the grid text unchanged. For example, SrNo 3 with only
        ' Predefine2 = 1 converts Para2 and leaves Para1, Para3, Para4 and Para5 as typed.
        For Ctr = 0 To ConfigParam.SrNo - 1
            If Ctr = 0 And Me.ConfigParam.Predefine1 = 1 Then
                ' A converted value is stored as the marker prefix followed by the code from
                ' MasterParaName2Code, so stored data can tell a code apart from free text.
                Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            ElseIf Ctr = 1 And Me.ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            ElseIf Ctr = 2 And Me.ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            ElseIf Ctr = 3 And Me.ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            ElseIf Ctr = 4 And Me.ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
            End If
        Next

        Fields.Add(New Galaxy("Para1", KP_StringValue(Para1)))
        Fields.Add(New Galaxy("Para2", KP_StringValue(Para2)))
        Fields.Add(New Galaxy("Para3", KP_StringValue(Para3)))
        Fields.Add(New Galaxy("Para4", KP_StringValue(Para4)))
        Fields.Add(New Galaxy("Para5", KP_StringValue(Para5)))

        Fields.Add(New Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Amount).Value, 0)))

        ' For RectypeID 41, the extra T1 to T5 text and V1 to V6 number fields come from the
        ' Method 1 row that shares this row's RefCode. If several rows match, the recordset's
        ' current (first) record supplies the values.
        If RectypeID = 41 Then
            Rst = C_EQ.RunSqlQueryReturn("Select * from VchItemRef where  method = 1 and refcode  = " & KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value) & " ", 1)

            ' With no matching Method 1 row, neither the T and V columns nor the grid cells are
            ' changed.
            If Rst.RecordCount > 0 Then
                Fields.Add(New Galaxy("T1", KP_StringValue(Rst.Fields("T1").Value)))
                Fields.Add(New Galaxy("T2", KP_StringValue(Rst.Fields("T2").Value)))
                Fields.Add(New Galaxy("T3", KP_StringValue(Rst.Fields("T3").Value)))
                Fields.Add(New Galaxy("T4", KP_StringValue(Rst.Fields("T4").Value)))
                Fields.Add(New Galaxy("T5", KP_StringValue(Rst.Fields("T5").Value)))

                Fields.Add(New Galaxy("V1", KP_DoubleValue(Rst.Fields("V1").Value, 0)))
                Fields.Add(New Galaxy("V2", KP_DoubleValue(Rst.Fields("V2").Value, 0)))
                Fields.Add(New Galaxy("V3", KP_DoubleValue(Rst.Fields("V3").Value, 0)))
                Fields.Add(New Galaxy("V4", KP_DoubleValue(Rst.Fields("V4").Value, 0)))
                Fields.Add(New Galaxy("V5", KP_DoubleValue(Rst.Fields("V5").Value, 0)))
                Fields.Add(New Galaxy("V6", KP_DoubleValue(Rst.Fields("V6").Value, 0)))

                ' The raw recordset values are written back to the grid so the visible row agrees
                ' with what is being saved.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V1).Value = Rst.Fields("V1").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V2).Value = Rst.Fields("V2").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V3).Value = Rst.Fields("V3").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V4).Value = Rst.Fields("V4").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V5).Value = Rst.Fields("V5").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_V6).Value = Rst.Fields("V6").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T1).Value = Rst.Fields("T1").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T2).Value = Rst.Fields("T2").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T3).Value = Rst.Fields("T3").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T4).Value = Rst.Fields("T4").Value
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_T5).Value = Rst.Fields("T5").Value

            End If
        End If

        SqlStr = ""
        SqlStr &= "UPDATE VchItemRef set "
        ' This builds the SET list with a comma before every column but the first. Fields always holds
        ' at least SrNo, RefNo and RefCode, so the list is never empty.
        For Ctr = 0 To Fields.Count - 1
            Dim row As Galaxy = Fields.Item(Ctr)

            If Ctr > 0 Then SqlStr &= ","
            ' ColumnValue is appended exactly as the KP_ helper produced it, with no quoting added
            ' here. Any change to how those values are formed therefore changes the SQL text
            ' directly.
            SqlStr &= row.ColumnName & " = " & row.ColumnValue

            row = Nothing
        Next Ctr

        If AdjustmentConsumedItem = True Then
            ' The WHERE clause repeats the lookup filter and adds Method <> 1, so Method 1 rows,
            ' the ones read as sources for RectypeID 41, are never overwritten by this update.
            SqlStr = SqlStr & " where Method <> 1 and ItemSrNo > 1000 and FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode
        Else
            SqlStr = SqlStr & " where  Method <> 1 and ItemSrNo < 1000 and FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode
        End If

        C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

        ' RecalculateGrid runs only after the database write, so any totals it derives see the T
        ' and V cells just filled in for RectypeID 41.
        RecalculateGrid()

    End Sub

End Class
