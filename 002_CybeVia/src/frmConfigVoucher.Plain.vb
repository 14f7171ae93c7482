' A series opened for configuring shows its saved plain switches (Skip Item Quantity/Unit/Price, Set Default Date in Vch. as,
' Prompt before saving, Auto Round off, Zero Value Validation, Item-wise Discount / Markup, Enable Image, Show Item Group,
' Auto Calculate Qty., Input Item MRP, Items Sorting, printing, copying, e-mail and RALBETO after saving ...) and its round off,
' zero value, image and voucher printing setups start from the saved ones; the series' save keeps them (SaveSeriesPlain),
' as the voucher forms read them (LoadVoucherSeriesConfig); the print and e-mail after saving setups (frmConfigInvoice,
' frmConfigEmail, which keep them themselves) start from the saved ones too.
Partial Public Class frmConfigVoucher
    Private Sub PlainSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig
        If Not OpenedSeries(Ser) Then Exit Sub
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail = Ser.udtVchudtVchRoundOffDetail
        NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid = Ser.udtConfigZeroValid
        NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo = Ser.udtConfigImageInfo
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv = Ser.udtConfigPrtInv
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc = Ser.udtConfigPrtAcc
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt = Ser.udtConfigPrintOpt
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrtEMail = Ser.udtConfigPrtEMail
        ' The boxes whose Text_Change opens a setup or moves the focus once the screen is up are filled as on its first showing.
        FirstTimeActive = False
        Dim Boxes() As Object = {txtSkipItem, Ser.SkipItmQty, txtAskSaveVch, Ser.AskSaveVch, txtAutoRound, Ser.AutoRoundOff, txtZeroValidation, Ser.ConfigZeroValidation, txtItmDiscount, Ser.ItmDiscount,
                                  txtItmMarkup, Ser.ItmMarkup, txtEnableImage, Ser.EnableImage, txtShowItmGrp, Ser.ShowItemGrp, txtAutoCalculateQty, Ser.AutoCalculateQty, txtInputMRP, Ser.InputItmMRP,
                                  txtItmSorting, Ser.ItmSorting, txtPrintSalesInv, Ser.PrintSalesInv, txtPrintItmBarcode, Ser.PrintItmBarcode, txtPrintAccount, Ser.PrintAccount, txtPrintInvent, Ser.PrintInvent,
                                  txtPromptCopy, Ser.PromptCopy, txtPaymentMode, Ser.PaymentMode, txtCashTendered, Ser.CashTendered, txtConsolidateItmPendingRef, Ser.ConsolidateItm, txtSendRALBETO, Ser.SendRALBETO,
                                  txtSendEMail, Ser.SendEMail, txtSideWaysPrvBill, Ser.ShowSideWayPreBill, txtSideWaysParty, Ser.ShowSideWayParty, txtSideWaysItem, Ser.ShowSideWayItem}
        For I As Integer = 0 To UBound(Boxes) Step 2
            CType(Boxes(I), KPTextBox).TextBox1.Text = IIf(Boxes(I + 1), "Y", "N")
        Next
        FirstTimeActive = True
        SeriesListEntry(txtDefVchDate, Ser.VchDateSetting)
        SeriesListEntry(txtListItemSorting, Ser.ListItemSorting)
        txtSpcItmDis.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(Ser.ItmDiscMaster)
        txtSpcItmMarkup.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(Ser.ItmMarkMaster)
        ' Each switch that is on offers its setup's button or list, as when it is set on (the layout has shown the rows, though
        ' they are not yet on screen).
        cmdConfigRndOff.Visible = Ser.AutoRoundOff : cmdZeroValidation.Visible = Ser.ConfigZeroValidation : cmdEnableImage.Visible = Ser.EnableImage And GlobalConstant.ConfGeneralVij.EnableVchImages
        cmdPrintInvASave.Visible = Ser.PrintSalesInv : cmdPrintAccounts.Visible = Ser.PrintAccount : cmdPrintInventory.Visible = Ser.PrintInvent
        cmdSendRALBETO.Visible = Ser.SendRALBETO : cmdSendEMail.Visible = Ser.SendEMail
        txtSpcItmDis.Visible = Ser.ItmDiscount And GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount
        txtSpcItmMarkup.Visible = Ser.ItmMarkup And GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup
    End Sub

    ' The screen's switches, with the setups their dialogs left in NewGlobalConstant.ConfVoucherSeries, kept with the series.
    Private Sub SavePlain()
        With NewGlobalConstant.ConfVoucherSeries
            .SkipItmQty = (txtSkipItem.TextBox1.Text = "Y") : .AskSaveVch = (txtAskSaveVch.TextBox1.Text = "Y") : .AutoRoundOff = (txtAutoRound.TextBox1.Text = "Y")
            .ConfigZeroValidation = (txtZeroValidation.TextBox1.Text = "Y") : .ItmDiscount = (txtItmDiscount.TextBox1.Text = "Y") : .ItmMarkup = (txtItmMarkup.TextBox1.Text = "Y")
            .EnableImage = (txtEnableImage.TextBox1.Text = "Y") : .ShowItemGrp = (txtShowItmGrp.TextBox1.Text = "Y") : .AutoCalculateQty = (txtAutoCalculateQty.TextBox1.Text = "Y")
            .InputItmMRP = (txtInputMRP.TextBox1.Text = "Y") : .ItmSorting = (txtItmSorting.TextBox1.Text = "Y") : .PrintSalesInv = (txtPrintSalesInv.TextBox1.Text = "Y")
            .PrintItmBarcode = (txtPrintItmBarcode.TextBox1.Text = "Y") : .PrintAccount = (txtPrintAccount.TextBox1.Text = "Y") : .PrintInvent = (txtPrintInvent.TextBox1.Text = "Y")
            .PromptCopy = (txtPromptCopy.TextBox1.Text = "Y") : .PaymentMode = (txtPaymentMode.TextBox1.Text = "Y") : .CashTendered = (txtCashTendered.TextBox1.Text = "Y")
            .ConsolidateItm = (txtConsolidateItmPendingRef.TextBox1.Text = "Y") : .SendRALBETO = (txtSendRALBETO.TextBox1.Text = "Y") : .SendEMail = (txtSendEMail.TextBox1.Text = "Y")
            .ShowSideWayPreBill = (txtSideWaysPrvBill.TextBox1.Text = "Y") : .ShowSideWayParty = (txtSideWaysParty.TextBox1.Text = "Y") : .ShowSideWayItem = (txtSideWaysItem.TextBox1.Text = "Y")
            .VchDateSetting = Math.Max(txtDefVchDate.ListBox1.Items.IndexOf(txtDefVchDate.TextBox1.Text), 0)
            .ListItemSorting = Math.Max(txtListItemSorting.ListBox1.Items.IndexOf(txtListItemSorting.TextBox1.Text), 0)
            .ItmDiscMaster = GlobalConstant.C_MS.MasterName2Code(txtSpcItmDis.TextBox1.Text, 30, 0)
            .ItmMarkMaster = GlobalConstant.C_MS.MasterName2Code(txtSpcItmMarkup.TextBox1.Text, 31, 0)
        End With
        GlobalConstant.C_Config.SaveSeriesPlain(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
    End Sub
End Class
