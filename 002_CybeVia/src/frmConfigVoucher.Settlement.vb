' A series opened for configuring shows its saved Enable Settlement Details, and its settlement screen (Configure) starts
' from the saved modes and accounts; the series' save keeps both, as the sale's settlement reads them (LoadVoucherSeriesConfig).
Partial Public Class frmConfigVoucher
    Private Sub SettlementSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig
        If Not OpenedSeries(Ser) Then Exit Sub
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle = Ser.udtConfigEnaSettle
        If txtEnableSettle.Enabled Then txtEnableSettle.TextBox1.Text = IIf(Ser.EnableSettlement, "Y", "N")
    End Sub

    Private Sub SaveSettlement()
        NewGlobalConstant.ConfVoucherSeries.EnableSettlement = (txtEnableSettle.TextBox1.Text = "Y")
        GlobalConstant.C_Config.SaveSeriesSettlement(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
    End Sub
End Class
