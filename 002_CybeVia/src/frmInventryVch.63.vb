' Copies the additional field entries kept per grid row in
' MasterStuctures.udtAddFieldMultiple_Details into the voucher data and writes them to the
' AddFldInfo table. Two loaders run the same entry-by-entry copy for one row index: one copies
' into vchData.GridInfo and the other into vchData.GridInfoConsumed. Both read the shared master
' structure at that index. The insert routine replaces the form's stored AddFldInfo records for a
' grid row with one record per master entry.
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The row's Info array is set to Nothing before copying, so no entries from an earlier load
    ''' remain. It stays Nothing when the master structure or its row entry holds no array.
    ''' </summary>
    Private Sub loadGridAddField(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        Dim strxField1 As String
        Dim strxField2 As String
        Dim strxField3 As String
        Dim strxField4 As String
        Dim Inc As Integer
        Dim AddFieldSubIndex As Integer


        '        must Clear - This is used in KP Only
        vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info = Nothing


        '        MasterStuctures.udtAddFieldMultiple_Details MUST BE EMPTIED AFTER USE
        '        In KP every time MasterStuctures.udtAddFieldMultiple_Details is created while loading or also at cell_leave
        '        THEREFORE MasterStuctures.udtAddFieldMultiple_Details is also empty'


        'Commented 28-feb-2017
        'Checking udtAddFieldMultiple_Details details and defining vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex)
        'in fold outstanding udt = Application FormID"& Voucher ID & SeriesID"

        If IsArray(MasterStuctures.udtAddFieldMultiple_Details) AndAlso IsArray(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info) Then

            '       edited 10-oct-07 - BUG # 20070218 Join./Blankg. -   #
            For AddFieldSubIndex = 0 To MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1

                ' Each pass grows the target by one slot and keeps the earlier slots. Index 0
                ' gives length 1 and index 2 gives length 3, so the target ends with the same
                ' length as the master row's Info.
                ReDim Preserve vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex)

                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber1 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber1
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber2 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber2
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber3 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber3
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).CopyToResult = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).CopyToResult
            Next

        End If

    End Sub
    ''' <summary>
    ''' Does the same copy as loadGridAddField, but into GridInfoConsumed. It reads MasterStuctures
    ''' at the same GridRowIndex that the main loader uses.
    ''' </summary>
    Private Sub loadGridAddField_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        Dim strxField1 As String
        Dim strxField2 As String
        Dim strxField3 As String
        Dim strxField4 As String
        Dim Inc As Integer
        Dim AddFieldSubIndex As Integer


        '        must Clear - This is used in KP Only
        vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info = Nothing


        '        MasterStuctures.udtAddFieldMultiple_Details MUST BE EMPTIED AFTER USE
        '        In KP every time MasterStuctures.udtAddFieldMultiple_Details is created while loading or also at cell_leave
        '        THEREFORE MasterStuctures.udtAddFieldMultiple_Details is also empty'


        'Commented 28-feb-2017
        'Checking udtAddFieldMultiple_Details details and defining vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex)
        'in fold outstanding udt = Application FormID"& Voucher ID & SeriesID"

        If IsArray(MasterStuctures.udtAddFieldMultiple_Details) AndAlso IsArray(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info) Then

            '       edited 10-oct-07 - BUG # 20070218 Join./Blankg. -   #
            For AddFieldSubIndex = 0 To MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1

                ' Grows the array one slot at a time, as in loadGridAddField, so the copied
                ' entries stay in their original order.
                ReDim Preserve vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex)

                vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber1 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber1
                vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber2 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber2
                vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).AddfldNumber3 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).AddfldNumber3
                vchData.GridInfoConsumed(GridRowIndex).udtAddFieldMultiple.Info(AddFieldSubIndex).CopyToResult = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(AddFieldSubIndex).CopyToResult
            Next

        End If

    End Sub

    ''' <summary>
    ''' Deletes the row's existing records for this form before inserting new ones, so calling it
    ''' twice leaves one set of records, not two.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges(ByVal GridRowIndex As Integer)
        ' Any runtime error jumps to the handler, including errors from the queries or from
        ' indexing the master structure. The handler ends the sub without reporting anything, and
        ' statements that already ran, such as the delete, are not undone.
        On Error GoTo Error_Handler
        Dim rsTrmStatus As New ADODB.Recordset
        Dim Inc1 As Integer
        Dim Ubound1 As Integer
        Dim WorkStr As String
        Dim WorkUdtAddFieldMultiple As GALRAZO.InventryVoucherUDT.udtAddFieldMulti()
        ' Grid rows with no item name are skipped, so nothing is deleted or written for them. Len
        ' returns 0 for an empty or Nothing cell value.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then
            Exit Sub
        End If

        ' Single quotes are doubled so the value stays inside its SQL string literal.
        WorkStr = "delete from  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & GridRowIndex
        rsTrmStatus = C_EQ.RunTmpSqlQueryExecute(WorkStr, 1)

        ' When the row has no Info array, only the delete runs, and the table is left with no
        ' records for this row.
        If IsArray(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info) Then

            Ubound1 = UBound(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info)
            For Inc1 = 0 To Ubound1

                ' Columns are filled by position: form ID, a fixed 0, grid row, a 1-based
                ' sequence, the three field values, and CopyToResult as text. With three entries,
                ' UBound is 2 and the sequences written are 1, 2 and 3.
                WorkStr = _
                    "Insert into  AddFldInfo VALUES ('" & Replace(FormID, "'", "''") & "',0," & GridRowIndex & "," & Inc1 + 1 & _
                    ",'" & Replace(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(Inc1).AddfldNumber1, "'", "''") & _
                    "','" & Replace(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(Inc1).AddfldNumber2, "'", "''") & _
                    "','" & Replace(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(Inc1).AddfldNumber3, "'", "''") & _
                    "','" & Replace(CStr(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(Inc1).CopyToResult), "'", "''") & _
                    "') "

                rsTrmStatus = C_EQ.RunTmpSqlQueryExecute(WorkStr, 1)

            Next

        End If

        Exit Sub
' Reached only on error. Execution falls straight through to End Sub.
Error_Handler:
    End Sub

End Class
