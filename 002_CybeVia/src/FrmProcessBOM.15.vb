Partial Public Class FrmProcessBOM
    ' Rows of one process share a shade, alternating between processes (column 0 carries it for the selection colour).
    Private Sub ChangeGridColor()
        Dim alt As Boolean = False, prev As String = Nothing
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            Dim r As DataGridViewRow = KpGridW1.Grid.Rows(i)
            If Len(r.Cells(GrdTag_Item).Value) = 0 Then Exit For
            Dim p As String = "" & r.Cells(GrdTag_ProcessName).Value
            If prev IsNot Nothing AndAlso p <> prev Then alt = Not alt
            prev = p
            Dim c As Color = If(alt, Color.FromArgb(235, 235, 250), Color.White)
            For Each cl As DataGridViewCell In r.Cells
                cl.Style.BackColor = c
            Next
        Next
    End Sub
End Class
