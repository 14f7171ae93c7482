' Loads the saved per-line values of one voucher from the MultiVchOtherInfo table into two places:
' the shared MasterStuctures.udtAddFieldMultiple_Details array and the passed gridinfo array. One
' query picks the rows for a single item line, ordered by Srno. Each row's T1 to T4 columns are
' written into the slot given by that row's own ItemSrno and Srno. The two branches differ only in
' the ItemSrno value they query.
Imports GALRAZO
Partial Module InventryModify
    Public Sub LoadModify_InvGridInfo_MultiVchOtherInfo(ByVal Master_code As Long, ByVal inventryvchtype As Long, ByVal gridinfo() As MasterStuctures.TranInvBodyDetails, ByRef FormID As String, Optional ByRef ItemSrno As Integer = 0)
        Dim m_List_RecordSet As New ADODB.Recordset
        Dim s As String

        Dim K As Integer
        Dim j As Integer

        m_List_RecordSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Voucher types 5 and 31 receive ItemSrno offset by 1000, so the else branch subtracts it
        ' before querying; every other type uses ItemSrno as given.
        If inventryvchtype <> 5 And inventryvchtype <> 31 Then
            s = "SELECT *  FROM MultiVchOtherInfo where ItemSrno = " & ItemSrno & " and  vchcode = " & Master_code & "  order by Srno"

            m_List_RecordSet = C_EQ.RunSqlQueryReturn(s, 1)
            ' With no rows, both arrays are left exactly as they were on entry.
            If m_List_RecordSet.RecordCount = 0 Then m_List_RecordSet.Close() : Exit Sub


            While Not m_List_RecordSet.EOF

                ' Stored numbers are 1-based and arrays are 0-based: a row with ItemSrno 3 and
                ' Srno 2 fills slot (2).Info(1).
                K = m_List_RecordSet.Fields("ItemSrno").Value - 1
                j = m_List_RecordSet.Fields("Srno").Value - 1

                ' Rows come in ascending Srno, so each ReDim Preserve only grows Info. A skipped
                ' Srno leaves a default-valued entry behind.
                ReDim Preserve MasterStuctures.udtAddFieldMultiple_Details(K).Info(j)


                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber1 = m_List_RecordSet.Fields("T1").Value
                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber2 = m_List_RecordSet.Fields("T2").Value

                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber3 = m_List_RecordSet.Fields("T3").Value
                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).CopyToResult = m_List_RecordSet.Fields("T4").Value

                ' The same values are mirrored into gridinfo(K), which must already hold index K.
                ReDim Preserve gridinfo(K).udtAddFieldMultiple.Info(j)

                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber1 = m_List_RecordSet.Fields("T1").Value
                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber2 = m_List_RecordSet.Fields("T2").Value

                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber3 = m_List_RecordSet.Fields("T3").Value
                gridinfo(K).udtAddFieldMultiple.Info(j).CopyToResult = m_List_RecordSet.Fields("T4").Value


                m_List_RecordSet.MoveNext()
            End While

        Else
            ' For example, an incoming ItemSrno of 1003 queries rows stored under ItemSrno 3.
            s = "SELECT *  FROM MultiVchOtherInfo where ItemSrno = " & ItemSrno - 1000 & " and  vchcode = " & Master_code & "  order by Srno"

            m_List_RecordSet = C_EQ.RunSqlQueryReturn(s, 1)
            If m_List_RecordSet.RecordCount = 0 Then m_List_RecordSet.Close() : Exit Sub


            While Not m_List_RecordSet.EOF

                K = m_List_RecordSet.Fields("ItemSrno").Value - 1
                j = m_List_RecordSet.Fields("Srno").Value - 1

                ReDim Preserve MasterStuctures.udtAddFieldMultiple_Details(K).Info(j)


                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber1 = m_List_RecordSet.Fields("T1").Value
                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber2 = m_List_RecordSet.Fields("T2").Value

                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).AddfldNumber3 = m_List_RecordSet.Fields("T3").Value
                MasterStuctures.udtAddFieldMultiple_Details(K).Info(j).CopyToResult = m_List_RecordSet.Fields("T4").Value

                ReDim Preserve gridinfo(K).udtAddFieldMultiple.Info(j)

                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber1 = m_List_RecordSet.Fields("T1").Value
                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber2 = m_List_RecordSet.Fields("T2").Value

                gridinfo(K).udtAddFieldMultiple.Info(j).AddfldNumber3 = m_List_RecordSet.Fields("T3").Value
                gridinfo(K).udtAddFieldMultiple.Info(j).CopyToResult = m_List_RecordSet.Fields("T4").Value


                m_List_RecordSet.MoveNext()
            End While
        End If
        ' Reached only after a branch has read every row, since the empty case has already closed
        ' the recordset and returned.
        m_List_RecordSet.Close()
    End Sub
End Module
