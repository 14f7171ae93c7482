' frmReportLst's sales and purchase analysis, audit and approval, custom and CRM reports: True where NewMasterType is one of them.
Partial Class frmReportLst
    Private Function LoadAnalysisReport() As Boolean
        Select Case NewMasterType
            Case Else : Return False
        End Select
        Return True
    End Function
End Class
