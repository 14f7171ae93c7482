' E-invoice and e-way bill of a saved voucher: its transport details (VchTransport) come back as the form's working row
' when it is opened for modifying, and after a save the series' Create E-Invoice / E-Way Bill After Saving bring up the
' voucher's generation dialog (frmVchEwayBill, which opens the e-invoice and e-way bill filters).
Partial Public Class frmInventryVch
    Dim TransportLoaded As Boolean

    ' First activation of a voucher opened for modifying: its saved transport details become the working row, which
    ' the transport dialog shows and the save writes again.
    Private Sub Transport_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If TransportLoaded Then Exit Sub
        TransportLoaded = True
        If ModVchCode > 0 Then SaveData.LoadInvVoucherTransport(ModVchCode, FormID)
    End Sub

    ' After the save: Create E-Invoice After Saving opens the e-invoice dialog and Create E-Way Bill After Saving the
    ' e-way bill one, each for a voucher whose transport details ask for it (E-Invoice / E-Way Bill Required); a
    ' voucher saved without transport details follows the series' setting alone.
    Private Sub EWayEInvAfterSave(ByVal VchCode As Long)
        Dim Tr = GstJsonRow("Select * From VchTransport Where vchcode = ?", VchCode)
        If VchSer.EnableEInvoice <> 0 AndAlso (Tr.Count = 0 OrElse TransportFlag(Tr, "EwayInvRequire")) Then ShowVchEwayBill(VchCode, 1)
        If VchSer.EnableEWayBill <> 0 AndAlso (Tr.Count = 0 OrElse TransportFlag(Tr, "EwayRequire")) Then ShowVchEwayBill(VchCode, 0)
    End Sub

    ' A Y/N of the transport row, kept as a number or as True/False text.
    Private Function TransportFlag(ByVal Tr As Dictionary(Of String, Object), ByVal Key As String) As Boolean
        Return Val(GstS(Tr, Key)) <> 0 Or UCase(GstS(Tr, Key)) = "TRUE"
    End Function

    ' E_Type 0 the e-way bill, 1 the e-invoice.
    Private Sub ShowVchEwayBill(ByVal VchCode As Long, ByVal E_Type As Integer)
        frmVchEwayBill.vchcode = VchCode
        frmVchEwayBill.E_Type = E_Type
        frmVchEwayBill.ShowDialog(Me)
        frmVchEwayBill.Dispose()
    End Sub
End Class
