Partial Public Class FrmBulkPrintFilter
    ''' <summary>
    ''' Drops the picked-accounts list (TempSelectedAccount) once a query has taken it, so the next
    ''' filter does not reuse the old selection.
    ''' </summary>
    Private Sub DeleteTempTable()
        GlobalConstant.TempSelectedAccount = ""
    End Sub
End Class
