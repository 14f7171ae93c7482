' Copies a grid row's additional-field entries, held per row index in udtAddFieldMultiple_Details,
' either into vchData or into the AddFldInfo table. The two load methods rebuild the row's Info
' array in vchData from scratch, one for the regular grid and one for the consumed grid. The
' insert method replaces the table rows stored for the current FormID and row index. All three
' read the same per-row details array, so each copies whatever it holds for the row when called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch_ReStr
	Inherits System.Windows.Forms.Form
	
    Private Sub loadGridAddField(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        Dim i As Integer
        With vchData
            ' Clearing first means that if the row has no details, the row ends as Nothing rather
            ' than keeping stale entries from an earlier load.
            .GridInfo(GridRowIndex).udtAddFieldMultiple.Info = Nothing
            If VB.IsArray(udtAddFieldMultiple_Details) AndAlso VB.IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
                For i = 0 To udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1
                    ' The target grows by one element per pass, so it ends with exactly as many
                    ' entries as the source; three details fill indexes 0 to 2.
                    ReDim Preserve .GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i)
                    .GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber1 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber1
                    .GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber2 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber2
                    .GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber3 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber3
                    .GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).CopyToResult = udtAddFieldMultiple_Details(GridRowIndex).Info(i).CopyToResult
                Next i
            End If
        End With
    End Sub

    Private Sub loadGridAddField_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        Dim i As Integer
        With vchData
            ' This is the same clear-then-rebuild copy as loadGridAddField, but into
            ' GridInfoConsumed.
            .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info = Nothing
            If VB.IsArray(udtAddFieldMultiple_Details) AndAlso VB.IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
                For i = 0 To udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1
                    ReDim Preserve .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(i)
                    .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber1 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber1
                    .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber2 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber2
                    .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber3 = udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber3
                    .GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(i).CopyToResult = udtAddFieldMultiple_Details(GridRowIndex).Info(i).CopyToResult
                Next i
            End If
        End With
    End Sub

    Private Sub InsertGridAddFeildChanges(ByVal GridRowIndex As Integer)
        Dim i As Integer
        ' With Resume Next, a failing delete or insert is skipped and the following statements
        ' still run.
        On Error Resume Next
        ' Rows without an item name write nothing, not even the delete, so rows stored earlier for
        ' that index remain.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
        Dim R As New ADODB.Recordset
        ' Deleting first makes the save a replace, so saving the same row again leaves no
        ' duplicates.
        R = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  " & _
                    "GridRowIndex = " & GridRowIndex & "", 1)
        If VB.IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For i = 0 To UBound(udtAddFieldMultiple_Details(GridRowIndex).Info)
                ' Each entry gets the 1-based sequence i + 1, and the second value is fixed at 0.
                ' Single quotes are doubled so the text stays inside its SQL literals, and
                ' CopyToResult & "" turns Nothing into an empty string before Replace.
                R = C_EQ.RunTmpSqlQueryExecute("Insert into " & _
                        " AddFldInfo " & _
                        "VALUES " & _
                        "('" & Replace(FormID, "'", "''") & "',0," & GridRowIndex & "," & i + 1 & "," & _
                        "'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber1, "'", "''") & "'," & _
                        "'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber2, "'", "''") & "'," & _
                        "'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber3, "'", "''") & "'," & _
                        "'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(i).CopyToResult & "", "'", "''") & "') ", 1)
            Next i
        End If
    End Sub
End Class
