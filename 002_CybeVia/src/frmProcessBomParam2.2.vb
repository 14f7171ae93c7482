Partial Class frmProcessBomParam2
    ' The saved parameter rows of grid GridRowIndex back on screen, the reverse of InsertGridChanges: the
    ' rows that share the other parameters make one grid row, and each row's spread parameter picks the
    ' value column under its name, which takes the quantity V1.
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryExecute("SELECT * FROM ProcessBomParameter where GridSrNo = " & GridRowIndex & " and Mastercode = " & ModifyCode & " order by Srno", 1)
        Dim Tags() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        Dim Keys As New List(Of String)
        Do Until Rs.EOF
            Dim Names(4) As String, Key As String = ""
            For p As Integer = 0 To 4
                Names(p) = C_MS.MasterParameterCode2Name(Rs.Fields("P" & (p + 1)).Value & "")
                If Tags(p) <> GrdColumnerParam Then Key &= Names(p) & Chr(1)
            Next
            Dim R As Integer = Keys.IndexOf(Key)
            If R < 0 Then
                Keys.Add(Key) : R = Keys.Count - 1
                For p As Integer = 0 To 4
                    KpGridW1.Grid.Rows(R).Cells(Tags(p)).Value = Names(p)
                Next
            End If
            For c As Integer = GrdColumnerParam + 1 To GrdColumnerParam + 15
                If KpGridW1.Grid.Columns(c).Name = Names(Array.IndexOf(Tags, GrdColumnerParam)) Then
                    KpGridW1.Grid.Rows(R).Cells(c).Value = KPQuantityFormat(Rs.Fields("V1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    Exit For
                End If
            Next
            CalRowWise(R)
            Rs.MoveNext()
        Loop
        Rs.Close()
    End Sub

    ' A row's quantity is the sum of its spread value columns.
    Private Sub CalRowWise(ByVal RowIndex As Integer)
        Dim M As Double
        For k As Integer = 1 To 15
            M += Val(Replace(KpGridW1.Grid.Rows(RowIndex).Cells(GrdColumnerParam + k).Value & "", ",", ""))
        Next
        KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(M, GlobalConstant.ConfInventoryVij.QtyDecimal)
    End Sub

    ' Applies the new default rows (GridSrNo -1) to a linked grid: its rows are replaced by copies of the
    ' defaults carrying the grid's own number, item, process, MC and bin.
    Private Sub SaveTopValuesToBootom(ByVal GridSrNo As Integer, ByVal ItemCode As Long, ByVal ProcessCode As Long, ByVal MCCode As Long, ByVal BinCode As Long)
        C_EQ.RunTmpSqlQueryExecute("Delete from ProcessBomParameter where GridSrNo = " & GridSrNo & " and Mastercode = " & ModifyCode, 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into ProcessBomParameter (FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,V1,V2) Select FormID,Mastercode," & GridSrNo & "," & ProcessCode & "," & ItemCode & "," & MCCode & "," & BinCode & ",SrNo,P1,P2,P3,P4,P5,V1,V2 From ProcessBomParameter where GridSrNo = -1 and Mastercode = " & ModifyCode, 1)
    End Sub
End Class
