Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale whose transport details were taken in the transport dialog (frmTransport, as the sale opens it after the
' narration) keeps them when saved, and its e-invoice JSON (frmVchEInvoiceBillFilter) carries the voucher's totals.
Public Class EInvoiceTransportTests
    <Fact>
    Public Sub SaleSavedWithTransport_EInvoiceJsonHasTheVouchersTotals()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "EIT Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'EIT Item'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "EIT Party", .PrintName = "EIT Party", .AliasName = "", .ParentGrp = 116}, 2)
        ' The transport dialog of the sale's form, its GR No. and vehicle typed, saved with its Ok.
        Dim T As New CybeVia.frmTransport With {.FormID = "EITSA", .VchDate = New Date(2024, 4, 10), .tmpVchDate = "10-04-2024", .EnableEInvoice = True}
        T.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {EventArgs.Empty})
        T.txtGRRRNo.TextBox1.Text = "LR7" : T.txtVechileNo.TextBox1.Text = "GJ01AB1234"
        T.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {Nothing, EventArgs.Empty})
        T.Dispose()
        ' The sale: 2 lines, taxable 1000 + 500, CGST and SGST 9% each, 1770 in all.
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 10), .Vchno = "EIT1", .Party = Party, .MatCent = 201, .VchAmount = 1770, .VchNetAmt = 1770}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(2) {}
        For i As Integer = 0 To 1
            Dim Amt As Double = If(i = 0, 1000, 500)
            Vch.GridInfo(i).ItemCode = Item : Vch.GridInfo(i).SrNo = i + 1 : Vch.GridInfo(i).MainQty = 1 : Vch.GridInfo(i).MatCentCode = 201
            Vch.GridInfo(i).AmtBeforeTax = Amt : Vch.GridInfo(i).CGSTPer = 9 : Vch.GridInfo(i).SGSTPer = 9
            Vch.GridInfo(i).CGSTAmt = Amt * 0.09 : Vch.GridInfo(i).SGSTAmt = Amt * 0.09 : Vch.GridInfo(i).NetAmt = Amt * 1.18
            Vch.GridInfo(i).GSTCGST_AMT = Amt * 0.09 : Vch.GridInfo(i).GSTSGST_AMT = Amt * 0.09
        Next
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "EITSA", Date.MinValue, False, False)
        Assert.Equal("LR7", CStr(TestCompany.Rows("Select GRNo from VchTransport where vchcode = " & VchCode).Fields("GRNo").Value))
        Dim F As New CybeVia.frmVchEInvoiceBillFilter
        Dim J = Newtonsoft.Json.Linq.JObject.Parse(CStr(F.GetType().GetMethod("GenerateJson", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {VchCode})))
        F.Dispose()
        Assert.Equal(1500.0, CDbl(J("ValDtls")("AssVal")))
        Assert.Equal(135.0, CDbl(J("ValDtls")("CgstVal")))
        Assert.Equal(135.0, CDbl(J("ValDtls")("SgstVal")))
        Assert.Equal(1770.0, CDbl(J("ValDtls")("TotInvVal")))
        Assert.Equal(2, J("ItemList").Count())
    End Sub
End Class
