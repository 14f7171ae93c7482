' Saves one grid row of the form into the VchItemRef table, keyed by FormID, the 1-based row
' number and ItemMasterCode. Vchtype 8 is handed to UpdateRowSetting_StkJournl. For other voucher
' types, the method first makes sure a keyed row exists. It then gathers column/value pairs from
' the grid cells, from the item group's parameter configuration and, when RectypeID is 41, from a
' referenced Method 1 row. Finally it writes every pair in one UPDATE and calls RecalculateGrid so
' totals reflect the stored data.
Imports System.Data.OleDb
Imports GALRAZO

Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' GridRowIndex is the zero-based grid row; every SQL key uses GridRowIndex + 1, so row 0 is
    ''' stored as SrNo 1.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)
        ' Vchtype 8 uses its own save routine, and nothing below runs for it.
        If Vchtype = 8 Then
            UpdateRowSetting_StkJournl(GridRowIndex)
        Else
            ' A Vchtype 4 voucher whose RectypeAdjustID is 29 writes nothing here, not even the
            ' placeholder row.
            If Vchtype = 4 And RectypeAdjustID = 29 Then
                Exit Sub
            End If
            Dim JobWorkRs As ADODB.Recordset = New ADODB.Recordset  'CREATE RS 
            Dim RefItemRs As ADODB.Recordset = New ADODB.Recordset  'CREATE RS 
            Dim ItemRefCollectionObj As List(Of Galaxy)
            Dim Para1 As String
            Dim Para2 As String
            Dim Para3 As String
            Dim Para4 As String
            Dim Para5 As String
            Dim TmpQuery As String
            Dim MTmpSql() As String

            ' FormID has its single quotes doubled before being embedded in the SQL text;
            ' ItemMasterCode is embedded as a bare number.
            JobWorkRs = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and srno = " & GridRowIndex + 1 & " and ItemCode  = " & ItemMasterCode, 1)

            TmpQuery = ""

            ' The UPDATE further down only changes rows that already exist, so a missing key gets
            ' a minimal row first, created with Method 2.
            If JobWorkRs.RecordCount = 0 Then
                TmpQuery = "Insert into  VchItemRef (FormID ,SrNo,ItemCode,Method ) VALUES "
                TmpQuery = TmpQuery & " ( '" & Replace(FormID, "'", "''") & "' ," & GridRowIndex + 1 & "," & ItemMasterCode & ",2 )"
                JobWorkRs = C_EQ.RunTmpSqlQueryExecute(TmpQuery, 1)
            End If

            ' Each Galaxy pairs a column name with a value already converted by a KP_ helper;
            ' together they become the SET list of the UPDATE.
            ItemRefCollectionObj = New List(Of Galaxy)

            ' SrNo is written again with the same value used in the WHERE clause, so the key stays
            ' unchanged.
            ItemRefCollectionObj.Add(New Galaxy("SrNo", KP_LongValue(GridRowIndex + 1)))
            ItemRefCollectionObj.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_RefNo).Value)))
            ItemRefCollectionObj.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_RefCode).Value)))

            If Vchtype = Vchtype Then
                ItemRefCollectionObj.Add(New Galaxy("ItemCode", ItemMasterCode))
                ' Cell values are converted with KP_DoubleValue, passing 0 as its second argument.
                ItemRefCollectionObj.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            ElseIf Vchtype = 4 Then
                ItemRefCollectionObj.Add(New Galaxy("ItemCode", ItemMasterCode))
                ItemRefCollectionObj.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_MainQty).Value * -1, 0)))
                ItemRefCollectionObj.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_AltQty).Value * -1, 0)))
                ItemRefCollectionObj.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_SubQty).Value * -1, 0)))
            ElseIf Vchtype = 11 Then
                ItemRefCollectionObj.Add(New Galaxy("ItemCode", ItemMasterCode))
                ItemRefCollectionObj.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            Else
                ItemRefCollectionObj.Add(New Galaxy("ItemCode", ItemMasterCode))
                ItemRefCollectionObj.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                ItemRefCollectionObj.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            End If

            ReDim MTmpSql(5)

            Para1 = KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_Param1).Value
            Para2 = KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_Param2).Value
            Para3 = KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_Param3).Value
            Para4 = KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_Param4).Value
            Para5 = KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_Param5).Value

            ' The loaded configuration decides how many parameters the item group uses (SrNo) and
            ' which of them are predefined master values.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            ' Only the first ConfigParam.SrNo parameters are examined. For example, if SrNo is 2,
            ' Predefine1 is 1 and Predefine2 is 0, Para1 becomes "@#@#@#" followed by its master
            ' code, while Para2 through Para5 keep their grid text.
            For I As Integer = 0 To ConfigParam.SrNo - 1

                ' For a predefined parameter, the name shown in the grid is replaced by the code
                ' from MasterParaName2Code, with the "@#@#@#" prefix added in front. Free-text
                ' parameters keep their text as it is.
                If I = 0 And ConfigParam.Predefine1 = 1 Then
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
                ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
                ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
                ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
                ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
                End If
            Next I

            ' All five parameters are written even when the configuration uses fewer, so unused
            ' ones carry whatever the grid cell held.
            ItemRefCollectionObj.Add(New Galaxy("Para1", KP_StringValue(Para1)))
            ItemRefCollectionObj.Add(New Galaxy("Para2", KP_StringValue(Para2)))
            ItemRefCollectionObj.Add(New Galaxy("Para3", KP_StringValue(Para3)))
            ItemRefCollectionObj.Add(New Galaxy("Para4", KP_StringValue(Para4)))
            ItemRefCollectionObj.Add(New Galaxy("Para5", KP_StringValue(Para5)))

            ' For RectypeID 41 the T1–T5 and V1–V6 columns are copied from the Method 1 VchItemRef
            ' row whose refcode matches this grid row's RefCode.
            If RectypeID = 41 Then
                RefItemRs = C_EQ.RunSqlQueryReturn("Select * from VchItemRef where  method = 1 and refcode  = " & KP_LongValue(KpGridW1.Grid.Rows.Item(GridRowIndex).Cells(GrdTag_RefCode).Value) & " ", 1)
                ' When several rows match, only the record the recordset is positioned on is read;
                ' when none match, these columns are left out of the UPDATE.
                If RefItemRs.RecordCount > 0 Then
                    ItemRefCollectionObj.Add(New Galaxy("T1", KP_StringValue(RefItemRs.Fields("T1").Value)))
                    ItemRefCollectionObj.Add(New Galaxy("T2", KP_StringValue(RefItemRs.Fields("T2").Value)))
                    ItemRefCollectionObj.Add(New Galaxy("T3", KP_StringValue(RefItemRs.Fields("T3").Value)))
                    ItemRefCollectionObj.Add(New Galaxy("T4", KP_StringValue(RefItemRs.Fields("T4").Value)))
                    ItemRefCollectionObj.Add(New Galaxy("T5", KP_StringValue(RefItemRs.Fields("T5").Value)))

                    ItemRefCollectionObj.Add(New Galaxy("V1", KP_DoubleValue(RefItemRs.Fields("V1").Value, 0)))
                    ItemRefCollectionObj.Add(New Galaxy("V2", KP_DoubleValue(RefItemRs.Fields("V2").Value, 0)))
                    ItemRefCollectionObj.Add(New Galaxy("V3", KP_DoubleValue(RefItemRs.Fields("V3").Value, 0)))
                    ItemRefCollectionObj.Add(New Galaxy("V4", KP_DoubleValue(RefItemRs.Fields("V4").Value, 0)))
                    ItemRefCollectionObj.Add(New Galaxy("V5", KP_DoubleValue(RefItemRs.Fields("V5").Value, 0)))
                    ItemRefCollectionObj.Add(New Galaxy("V6", KP_DoubleValue(RefItemRs.Fields("V6").Value, 0)))
                End If
            End If

            TmpQuery = ""

            ' The SET list is built from the collected pairs in the order they were added, with
            ' commas between them.
            TmpQuery += "UPDATE VchItemRef set "

            For i As Integer = 0 To ItemRefCollectionObj.Count - 1
                Dim dr As NewGlobalConstant.Galaxy = ItemRefCollectionObj.Item(i)
                If i > 0 Then TmpQuery += ","
                ' ColumnValue is concatenated verbatim, so whatever text the KP_ helper produced
                ' is what appears in the SQL.
                TmpQuery = TmpQuery & dr.ColumnName & " = " & dr.ColumnValue
                dr = Nothing
            Next

            ' The WHERE clause uses the same FormID, SrNo and ItemCode key as the lookup above, so
            ' the UPDATE targets the row found there or just inserted.
            TmpQuery = TmpQuery & " where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & GridRowIndex + 1 & " and ItemCode = " & ItemMasterCode

            C_EQ.RunTmpSqlQueryExecute(TmpQuery, 1)

            ' The grid is recalculated only after the row has been written.
            RecalculateGrid()

        End If
    End Sub

End Class
