' A series opened for configuring shows its saved Enable Job Card Tracking, Input Transport Details, Create E-Invoice / E-Way Bill After Saving
' and Item-wise Description (its description setup starting from the saved one),
' as its save writes them and the voucher forms read them (LoadVoucherSeriesConfig).
Partial Public Class frmConfigVoucher
    Private Sub EWayEInvSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        If Not KpGroup2.Visible Or SeriesTV.SelectedNode Is Nothing Then Exit Sub
        Dim Code As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        If Code = 0 Then Exit Sub
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
        txtEnableJobcard.TextBox1.Text = IIf(Ser.EnableJobCardNo, "Y", "N")
        txtInputTransport.TextBox1.Text = IIf(Ser.EnableTransport, "Y", "N")
        txtEnableEInvoice.TextBox1.Text = IIf(Ser.EnableEInvoice <> 0, "Y", "N")
        txtEnableEWayBill.TextBox1.Text = IIf(Ser.EnableEWayBill <> 0, "Y", "N")
        txtItmDesc.TextBox1.Text = IIf(Ser.ItmDescription, "Y", "N")
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld = Ser.udtMasterConfigDesFld
    End Sub
End Class
