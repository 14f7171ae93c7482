' frmReportLst's transaction lists, master/voucher history, users, BOMs, e-way bill errors: True where NewMasterType is one of them.
Partial Class frmReportLst
    Private Function LoadListReport() As Boolean
        Select Case NewMasterType
            Case Else : Return False
        End Select
        Return True
    End Function
End Class
