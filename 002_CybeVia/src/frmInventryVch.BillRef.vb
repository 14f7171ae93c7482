' The party's bill reference a sale or purchase makes on its save.
Partial Public Class frmInventryVch
    ' Save of a sale with Auto Create Party References in Sales Voucher on (a purchase with its purchase setting): a
    ' bill-by-bill party gets the bill's New Ref., numbered as the voucher, of the bill total on the party's side (Dr for
    ' a sale, Cr for a purchase), due after its sale (purchase) credit days, which the save writes as the voucher's
    ' reference rows, so the bill stays pending for the receipts and payments against it.
    Private Sub BillRef_AutoCreate()
        vchData.OpnInfo = Nothing
        Dim BBB = ConfAcctVij.udtAccountBillByBillConfigDet, Sale As Boolean = InventryVchtype = 9
        If Not ConfAcctVij.BillByBill OrElse Not (Sale And BBB.AutoCreatePartyRefSale Or InventryVchtype = 2 And BBB.AutoCreatePartyRefPur) Then Exit Sub
        Dim Acc As MasterStuctures.udtMasterAcc = MasterStuctures.LoadAccMaster(vchData.Party, ModVchCode)
        If Not Acc.BillByBill Then Exit Sub
        Dim R As InventryVoucherUDT.udtMasterOpn = Nothing
        R.SrNo = 1 : R.Method = "New Ref." : R.MasterCode = vchData.Party : R.RefNo = vchData.Vchno
        R.DC_Nature = If(Sale, 1, 2) : R.Amount = If(Sale, 1, -1) * vchData.VchNetAmt : R.OrgnalBillAmt = vchData.VchNetAmt
        R.DueDate = vchData.VchDate.AddDays(Val(If(Sale, Acc.CreditDaySale, Acc.CreditDayPur)))
        vchData.OpnInfo = {R}
    End Sub
End Class
