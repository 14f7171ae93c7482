' frmReportLst's inventory reports: True where NewMasterType is one of them.
Partial Class frmReportLst
    Private Function LoadInventoryReport() As Boolean
        Select Case NewMasterType
            Case Else : Return False
        End Select
        Return True
    End Function
End Class
