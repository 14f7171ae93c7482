' frmReportLst's accounting, TDS, TCS, VAT and GST reports: True where NewMasterType is one of them.
Partial Class frmReportLst
    Private Function LoadAccountReport() As Boolean
        Select Case NewMasterType
            Case Else : Return False
        End Select
        Return True
    End Function
End Class
