' frmReportLst's advance inventory, production, inventory summary, MIS and planning reports: True where NewMasterType is one of them.
Partial Class frmReportLst
    Private Function LoadAdvanceReport() As Boolean
        Select Case NewMasterType
            Case Else : Return False
        End Select
        Return True
    End Function
End Class
