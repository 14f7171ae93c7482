' A series opened for configuring shows its saved No. Of Optional Fields and Additional Field with item, and their setups
' (frmConfigVoucherOF, frmAddFldConfig) start from the saved fields; the series' save keeps them, as the vouchers read them (LoadVoucherSeriesConfig).
Partial Public Class frmConfigVoucher
    Private Sub AddOptFldSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig
        If Not OpenedSeries(Ser) Then Exit Sub
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld = Ser.udtMasterConfigAddFld
        NewGlobalConstant.ConfVoucherSeries.udtMasterOptionalFld = Ser.udtMasterOptionalFld
        txtNoOptFld.TextBox1.Text = CStr(Ser.OptFld)
        txtAddFld.TextBox1.Text = IIf(Ser.AddFld, "Y", "N")
    End Sub

    Private Sub SaveAddOptFld()
        NewGlobalConstant.ConfVoucherSeries.OptFld = Val(txtNoOptFld.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.AddFld = (txtAddFld.TextBox1.Text = "Y")
        GlobalConstant.C_Config.SaveSeriesAddOptFld(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
    End Sub
End Class
