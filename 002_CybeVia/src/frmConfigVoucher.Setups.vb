' A series opened for configuring shows its saved Separate Billing Details, Enable Advanced POS Data Entry, Enable Shortcut
' for Account Creation, QC (packing gross weight on a packing list), the open job card's allocation switch and Notional Field
' with Item, and their dialogs start from the saved setups; the series' save keeps them, the setups as the voucher forms read them
' (LoadVoucherSeriesConfig), the switches that have no field there in the series' Master1 row (b1, b3, b4, b19), and a notional
' field switched off by blanking the caption its dialog keeps (T35), as the series' notional field counts as on when it is named.
Partial Public Class frmConfigVoucher
    Private Sub SetupsSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig
        If Not OpenedSeries(Ser) Then Exit Sub
        With NewGlobalConstant.ConfVoucherSeries
            .udtPOSSetting = Ser.udtPOSSetting
            .udtConfigVchQCDet = Ser.udtConfigVchQCDet
            .udtPackGrossWeightDet = Ser.udtPackGrossWeightDet
            .udtConfigVchOpenJobCardDet = Ser.udtConfigVchOpenJobCardDet
            .udtConfigSepBills = Ser.udtConfigSepBills
            .udtMConfigAccCreationFld = Ser.udtMConfigAccCreationFld
            .udtConfigNotationalDetails = Ser.udtConfigNotationalDetails
        End With
        txtNotionalField.TextBox1.Text = IIf(Ser.udtConfigNotationalDetails.NotionalEnable, "Y", "N")
        txtPOSData.TextBox1.Text = IIf(Ser.EnablePOS, "Y", "N")
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select b1, b3, b4, b19 From Master1 Where Code = ?", 1, OpenedCode)
        txtSepBillDetails.TextBox1.Text = IIf(CBool(If(MasterRowIO.Column(Rs, "b1"), False)), "Y", "N")
        txtEnableAccCreation.TextBox1.Text = IIf(CBool(If(MasterRowIO.Column(Rs, "b3"), False)), "Y", "N")
        txtEnableQC.TextBox1.Text = IIf(CBool(If(MasterRowIO.Column(Rs, "b4"), False)), "Y", "N")
        txtAllocationFirstStageRawMaterial.TextBox1.Text = IIf(CBool(If(MasterRowIO.Column(Rs, "b19"), False)), "Y", "N")
    End Sub

    Private Sub SaveSetups()
        GlobalConstant.KP_Query("Update Master1 Set b1 = ?, b3 = ?, b4 = ?, b19 = ? Where Code = ?", 1, IIf(txtSepBillDetails.TextBox1.Text = "Y", -1, 0), IIf(txtEnableAccCreation.TextBox1.Text = "Y", -1, 0), IIf(txtEnableQC.TextBox1.Text = "Y", -1, 0), IIf(txtAllocationFirstStageRawMaterial.TextBox1.Text = "Y", -1, 0), ModMasterCode)
        If GlobalConstant.ConfInventoryVij.EnableNotional And txtNotionalField.TextBox1.Text = "N" Then GlobalConstant.KP_Query("Update Master1 Set T35 = ? Where Code = ?", 1, "", ModMasterCode)
        NewGlobalConstant.ConfVoucherSeries.EnablePOS = (txtPOSData.TextBox1.Text = "Y")
        GlobalConstant.C_Config.SaveSeriesSetups(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
    End Sub
End Class
