' A series opened for configuring shows its saved Enable Settlement Details, and its settlement screen (Configure) starts
' from the saved modes and accounts; the series' save keeps both, as the sale's settlement reads them (LoadVoucherSeriesConfig).
Partial Public Class frmConfigVoucher
    Private Sub SettlementSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        If Not KpGroup2.Visible Or SeriesTV.SelectedNode Is Nothing Then Exit Sub
        Dim Code As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        If Code = 0 Then Exit Sub
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle = Ser.udtConfigEnaSettle
        If txtEnableSettle.Enabled Then txtEnableSettle.TextBox1.Text = IIf(Ser.EnableSettlement, "Y", "N")
    End Sub

    Private Sub SaveSettlement()
        NewGlobalConstant.ConfVoucherSeries.EnableSettlement = (txtEnableSettle.TextBox1.Text = "Y")
        GlobalConstant.C_Config.SaveSeriesSettlement(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
    End Sub
End Class
