' A series opened for configuring shows its saved Enable Job Card Tracking, Input Transport Details, Create E-Invoice / E-Way Bill After Saving
' and Item-wise Description (its description setup starting from the saved one),
' as its save writes them and the voucher forms read them (LoadVoucherSeriesConfig).
Partial Public Class frmConfigVoucher
    Private Sub EWayEInvSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig
        If Not OpenedSeries(Ser) Then Exit Sub
        txtEnableJobcard.TextBox1.Text = IIf(Ser.EnableJobCardNo, "Y", "N")
        txtInputTransport.TextBox1.Text = IIf(Ser.EnableTransport, "Y", "N")
        txtEnableEInvoice.TextBox1.Text = IIf(Ser.EnableEInvoice <> 0, "Y", "N")
        txtEnableEWayBill.TextBox1.Text = IIf(Ser.EnableEWayBill <> 0, "Y", "N")
        txtItmDesc.TextBox1.Text = IIf(Ser.ItmDescription, "Y", "N")
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld = Ser.udtMasterConfigDesFld
    End Sub
End Class
