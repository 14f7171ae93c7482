' Saves one work-order grid row into the temporary WorkorderVch table and keeps the related
' VchItemRef and VchBinItem rows in line with it. Rows are keyed by FormID plus the row's grid
' index. UpdateRowSetting makes sure a WorkorderVch row exists and then fills it with one UPDATE
' built from column/value pairs. It then copies the row's quantities into VchItemRef and
' VchBinItem, and finally calls LoadDataFromInsertGrid for the same row. Every C_EQ call passes 1
' as its second argument.
Imports GALRAZO
Imports NewGlobalConstant
Imports ADODB
Partial Public Class FrmWorkOrder
    ''' <summary>
    ''' Writes grid row GridRowIndex to the database. GridColIndex matters only when it equals
    ''' GrdTag_Qty, which also opens line references for the row.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef ItemTaxCat As Long = 0)
        Dim J As Integer = 0, MainQty1 As Double, AltQty1 As Double, SubQty1 As Double
        ' These zeros fill the three FAU quantity slots of the VchBinItem insert below.
        Const FAUMainQty As Double = 0, FAUAltQty As Double = 0, FAUSubQty As Double = 0
        Dim L As List(Of Galaxy), rsTmp As Recordset, SQLStr As String, WastageType As Integer
        Dim MainQty As Double, AltQty As Double, SubQty As Double
        Dim tmpClsId As Guid, tmpStr As String
        Dim k As Integer, arr() As String, MachineCode As Long
        ' A row with an empty item cell is skipped, and nothing at all is written for it.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value) = 0 Then Exit Sub
        SQLStr = "" 'only for 1st time row
        tmpClsId = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rsTmp = New ADODB.Recordset
        ' SrNo is the zero-based grid index, so the first row is stored as SrNo 0. VchBinItem
        ' below keys rows on index + 1 instead.
        rsTmp = C_EQ.RunTmpSqlQueryReturn("Select * from WorkorderVch where    FormID='" & FormID & "' and  srno = " & GridRowIndex, 1)

        ' On the first save of a row, only the key columns are inserted. The UPDATE built below
        ' fills in the rest, and later edits reuse the same row.
        If rsTmp.RecordCount = 0 Then
            SQLStr = "Insert into  WorkorderVch (FormID,SrNo,SeriesCode,TranType) VALUES "
            SQLStr += " ('" & FormID & "'," & GridRowIndex & ", " & vchdata.SeriesCode & ", " & InventryVchtype & "  )"
            rsTmp = C_EQ.RunTmpSqlQueryExecute(SQLStr, 1)
        End If

        ' Each Galaxy pairs a column name with a value that is already formatted for SQL. The loop
        ' further down concatenates these values verbatim, so each one must carry its own quoting
        ' or delimiters.
        L = New List(Of Galaxy)
        L.Add(New Galaxy("SrNo", KP_LongValue(GridRowIndex)))
        L.Add(New Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        L.Add(New Galaxy("TranType", InventryVchtype))
        L.Add(New Galaxy("ItemCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value, 6, 0)))
        ' Dates are written as # delimited literals in day, abbreviated month, four-digit year
        ' form.
        L.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        L.Add(New Galaxy("VchDualDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        L.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        L.Add(New Galaxy("MatCentCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value, 11, 0)))
        L.Add(New Galaxy("StkMCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_StkMC).Value, 11, 0)))
        L.Add(New Galaxy("TagQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, 0)))
        L.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
        L.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
        L.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        L.Add(New Galaxy("TagUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value, 8, 0)))
        L.Add(New Galaxy("MainUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value, 8, 0)))
        L.Add(New Galaxy("AltUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value, 8, 0)))
        L.Add(New Galaxy("SubUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value, 8, 0)))
        L.Add(New Galaxy("ProcessCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ProcessName).Value, 206, 0)))
        ' WorkingArea is stored as 1, 2 or 3. If the cell text matches none of these, the column
        ' is left out of the UPDATE and its stored value stays as it was.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WorkArea).Value = "In-house" Then
            L.Add(New Galaxy("WorkingArea", 1))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WorkArea).Value = "OS.Job Work" Then
            L.Add(New Galaxy("WorkingArea", 2))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WorkArea).Value = "Open Area" Then
            L.Add(New Galaxy("WorkingArea", 3))
        End If

        ' ModeType is stored as a code from 1 to 4 using the same rule: unmatched text leaves the
        ' column out of the UPDATE.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ModeType).Value = "Output Goods" Then
            L.Add(New Galaxy("ModeType", 1))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ModeType).Value = "Input Goods" Then
            L.Add(New Galaxy("ModeType", 2))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ModeType).Value = "Issued" Then
            L.Add(New Galaxy("ModeType", 3))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ModeType).Value = "Received" Then
            L.Add(New Galaxy("ModeType", 4))
        End If


        L.Add(New Galaxy("ItemName", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value)))
        L.Add(New Galaxy("MCName", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value)))
        L.Add(New Galaxy("WastageMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Wastage).Value, 0)))
        L.Add(New Galaxy("WastageAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageAltQty).Value, 0)))
        L.Add(New Galaxy("WastageSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageSubQty).Value, 0)))
        L.Add(New Galaxy("WastageMainUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageUnit).Value, 8, 0)))
        L.Add(New Galaxy("WastageAltUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageAltUnit).Value, 8, 0)))
        L.Add(New Galaxy("WastageSubUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageSubUnit).Value, 8, 0)))
        ' WastageType starts at 0, so empty or unknown text is saved exactly like "Percentage".
        ' Unlike WorkingArea and ModeType, this column is always written.
        WastageType = 0
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageType).Value = "Percentage" Then WastageType = 0
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageType).Value = "Lumsum" Then WastageType = 1
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageType).Value = "Per Main Qty." Then WastageType = 2
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageType).Value = "Per Alt. Qty." Then WastageType = 3
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageType).Value = "Per Sub Qty." Then WastageType = 4
        L.Add(New Galaxy("WastageType", WastageType))
        L.Add(New Galaxy("Bincode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Bin).Value, 130, 0)))
        L.Add(New Galaxy("LabourCharges", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_LabourCharges).Value, 0)))
        L.Add(New Galaxy("Worker", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Worker).Value, 210, 0)))
        L.Add(New Galaxy("Machine", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Machine).Value, 211, 0)))
        L.Add(New Galaxy("ConFAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 0)))
        L.Add(New Galaxy("ConFSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 0)))
        ' ConFTypeAU records which way the conversion text reads. With AltUnit "Box" and MainUnit
        ' "Pcs", the text "Box/Pcs" gives 0 and "Pcs/Box" gives 1. Any other text leaves the
        ' column out.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            L.Add(New Galaxy("ConFTypeAU", 0))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            L.Add(New Galaxy("ConFTypeAU", 1))
        End If
        ' ConFTypeSU works the same way across four orientations: Sub/Alt gives 0, Alt/Sub 1,
        ' Sub/Main 2 and Main/Sub 3.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            L.Add(New Galaxy("ConFTypeSU", 0))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            L.Add(New Galaxy("ConFTypeSU", 1))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            L.Add(New Galaxy("ConFTypeSU", 2))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            L.Add(New Galaxy("ConFTypeSU", 3))
        End If
        SQLStr = ""
        SQLStr += "UPDATE WorkorderVch set "
        ' A comma goes before every pair except the first, giving for example "SrNo = 3,SeriesCode
        ' = 7,...". A trailing comma is never produced.
        For J = 0 To L.Count - 1
            If J > 0 Then SQLStr += ","
            SQLStr += L(J).ColumnName & " = " & L(J).ColumnValue
        Next
        ' The WHERE clause matches the row created or found above, so the UPDATE always has a
        ' target.
        SQLStr += " where FormID='" & FormID & "' and SrNo = " & GridRowIndex & " "
        C_EQ.RunTmpSqlQueryExecute(SQLStr, 1)


        If InventryVchtype = InventryVchtype Then
            ' Line references are opened only when the edited column is the quantity column.
            If GridColIndex = GrdTag_Qty Then OpenLineReferences(GridRowIndex)
        End If
        ' This counts the VchItemRef entries for this item that use Method 1 and whose T3 is not
        ' '1' (or is null). Quantities are copied over only when exactly one such entry exists.
        ' With zero or several entries, nothing is changed.
        rsTmp = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchItemRef where   FormID='" & FormID & "' and ( T3<>'1' Or T3 Is Null)  and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value, 6, 0), 1)
        If rsTmp.Fields("cRef").Value = 1 Then
            ' These quantities are read straight from the grid cells and converted to Double on
            ' assignment.
            MainQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            AltQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
            SubQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
            ' Only entries with RecType 41 are updated, even though the count above includes every
            ' RecType.
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & MainQty & ", AltQty =" & AltQty & ", SubQty = " & SubQty & "     where    FormID='" & FormID & "' and RecType=41 and ( T3<>'1' Or T3 Is Null)  and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value, 6, 0), 1)
        End If
        ' The same exactly-one rule applies for Method 2. It writes the MainQty1, AltQty1 and
        ' SubQty1 locals into RecType 41 entries.
        rsTmp = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchItemRef where    FormID='" & FormID & "' and ( T3<>'1' Or T3 Is Null)  and Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value, 6, 0), 1)
        If rsTmp.Fields("cRef").Value = 1 Then
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & MainQty1 & ", AltQty =" & AltQty1 & ", SubQty = " & SubQty1 & "     where   FormID='" & FormID & "' and  RecType=41 and   ( T3<>'1' Or T3 Is Null)  and Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value, 6, 0), 1)
        End If
        ' The bin record is replaced by deleting and then inserting, so repeated saves do not pile
        ' up rows. It is keyed on the grid's current row, one-based.
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where   FormID='" & FormID & "' and  GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
        ' This positional insert depends on the table's column order. The values are FormID,
        ' GridSrNo, the constant 1, then the item, MC and BIN codes from vchData.GridInfoWorkOrder
        ' (BIN written twice), the three grid quantities, the three FAU zeros, and two final
        ' zeros.
        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).MCCode _
        & "," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).BINCode & "," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).BINCode _
        & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) _
        & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) _
        & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) _
        & "," & FAUMainQty & "," & FAUAltQty & "," & FAUSubQty & ",0,0) ", 1)

        ' Overwrites v1 to v3 with the row's main, alt and sub quantities for RecType 41. GridSrNo
        ' is GridRowIndex + 1, so row index 2 updates GridSrNo 3.
        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set v1 = " & KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0) & ", v2 =" & KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0) & ", v3 = " & KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0) & " where    FormID='" & FormID & "' and RecType=41 and  GridSrNo = " & GridRowIndex + 1, 1)
        ' Runs only after all the writes above, so the reload sees the updated tables.
        LoadDataFromInsertGrid(GridRowIndex)

    End Sub
End Class
