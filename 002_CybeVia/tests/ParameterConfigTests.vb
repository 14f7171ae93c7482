Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Parameterized Details' Configure (frmConfigParameter) and its barcode/batch settings (frmConfigParamBCN), shown from
' the stored inventory configuration.
Public Class ParameterConfigTests

    ' With sale price on and one price field, the price-list prompt stays hidden when the settings open (Load showed it
    ' again after the price-field rule had hidden it).
    <Fact>
    Public Sub SalePriceWithOnePriceField_OpensWithoutThePriceListPrompt()
        TestCompany.Open()
        Dim Was As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        Try
            GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True
            GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True
            GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1
            Using F As New CybeVia.frmConfigParameter
                F.Show()
                Assert.Equal({"Y", "1"}, {F.txtMaintSalePrice.TextBox1.Text, F.txtPriceFld.TextBox1.Text})
                Assert.False(F.txtPromptSalePrice.Visible)
            End Using
        Finally
            GlobalConstant.ConfInventoryVij = Was
        End Try
    End Sub

    ' With parameter images on, the barcode image option stays hidden at N when the settings open; a Batch type keeps
    ' uniqueness hidden at N when the mode turns automatic (both were shown again).
    <Fact>
    Public Sub BarcodeSettings_KeepTheImageAndBatchUniquenessHidden()
        TestCompany.Open()
        Dim Was As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        Try
            GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True
            GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True
            Using F As New CybeVia.frmConfigParamBCN
                F.Show()
                Assert.Equal({"False", "N"}, {CStr(F.txtImageBarcode.Visible), F.txtImageBarcode.TextBox1.Text})
                F.txtParaBatchType.TextBox1.Text = "Batch"
                F.txtModeBarcode.TextBox1.Text = "Manual"
                F.txtModeBarcode.TextBox1.Text = "Semi Automatic"
                Assert.Equal({"False", "N", "False"}, {CStr(F.txtUniqueBCN.Visible), F.txtUniqueBCN.TextBox1.Text, CStr(F.txtImageBarcode.Visible)})
            End Using
        Finally
            GlobalConstant.ConfInventoryVij = Was
        End Try
    End Sub

    ' In Parameter Settings an image parameter can be chosen beside the HSN parameter, so both are saved (choosing the
    ' image parameter cleared the HSN one, as all ten buttons were one group).
    <Fact>
    Public Sub ParameterSettings_ChoosingAnImageParameter_KeepsTheHsnParameter()
        TestCompany.Open()
        Using F As New CybeVia.frmParameter
            F.Show()
            F.RBP1.Checked = True
            F.RBImage2.Checked = True
            Assert.Equal({True, True}, {F.RBP1.Checked, F.RBImage2.Checked})
        End Using
    End Sub

    ' A predefined parameter value saved from its Add screen (frmParameterPreDefine) is stored in the year's file.
    <Fact>
    Public Sub PredefinedParameterValue_IsSaved()
        TestCompany.Open()
        Using F As New CybeVia.frmParameterPreDefine With {.FormID = "PPD", .ParameterSrno = 1, .ParaMasterGrpCode = -1}
            F.Show()
            F.txtParameter.TextBox1.Text = "Teal"
            F.txtSubConFac.TextBox1.Text = "2.5"
            F.GetType().GetMethod("cmdSave_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Assert.Equal(2.5, CDbl(TestCompany.Rows("Select SubConFac from PreDefineParameter where Name = 'Teal' and ParameterSrno = 1").Fields("SubConFac").Value))
    End Sub
End Class
