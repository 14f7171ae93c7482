Partial Public Class FrmPrintFromExcel

    Private Sub CmdConfigure_Click(ByVal sender As Object, ByVal e As EventArgs)
        PrintBarCode("Preview")
    End Sub

    Private Sub CmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        PrintBarCode("Print")
    End Sub

    ''' <summary>
    ''' The composite barcode text for sheet row P_Row: each row of composite structure P_CompCode
    ''' (atComposite) names a sheet column (C1) whose cell is fitted to its width (D1), alignment
    ''' (C2) and padding (C3); the pieces are joined.
    ''' </summary>
    Private Function CompositeBarCodeStr(ByVal P_Row As Object, ByVal P_CompCode As Object) As String
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From atComposite Where FCode=" & Val(P_CompCode & ""), 1)
        Dim Result As String = ""
        While Not Rs.EOF
            If (Rs.Fields("C1").Value & "") <> "" Then
                Dim Piece As String = GetFiedvalue(P_Row, ColumnLetterToColumnIndex(Rs.Fields("C1").Value & ""))
                Result = Result & FitCompositePiece(Piece, Val(Rs.Fields("D1").Value & ""), Rs.Fields("C2").Value & "", Rs.Fields("C3").Value & "")
            End If
            Rs.MoveNext()
        End While
        Return Result
    End Function
End Class
