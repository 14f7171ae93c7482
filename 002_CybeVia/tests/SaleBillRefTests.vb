Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale's bill reference: the sale's save (frmInventryVch with Auto Create Party References in Sales Voucher on) opens
' the party's New Ref. for the bill, and a receipt against it leaves the rest pending.
Public Class SaleBillRefTests
    <Fact>
    Public Sub SaleSavedWithAutoPartyReference_StaysPendingLessTheReceipt()
        TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "SBR Party", .PrintName = "SBR Party", .AliasName = "", .ParentGrp = 116}, 2)
        TestCompany.Exec("Update Master1 set B1 = -1, V4 = 30 where Code = " & Party)   ' bill by bill, 30 credit days for sales
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 10), .Vchno = "SBR1", .Party = Party, .MatCent = 201, .VchNetAmt = 2360}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Data As FieldInfo = GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance)
        Data.SetValue(F, Vch)
        Dim Conf As ConfigurationInfo.udtAccountConfiguration = GlobalConstant.ConfAcctVij
        GlobalConstant.ConfAcctVij.BillByBill = True : GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefSale = True
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("BillRef_AutoCreate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            GlobalConstant.ConfAcctVij = Conf
            F.Dispose()
        End Try
        Vch = CType(Data.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "SBRSA", Date.MinValue, False, False)
        ' A receipt of 1000 against the bill.
        Dim Rcpt As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 20), .Vchno = "SBRR1", .amount = 1000.0}
        Rcpt.OpnInfo = {New InventryVoucherUDT.udtMasterOpn With {.MasterCode = Party, .SrNo = 1, .RefNo = "SBR1", .Method = "Adj. Ref.", .Amount = -1000, .DC_Nature = 2}}
        Call New AccountingVoucherUDT().SaveAccVoucher(Rcpt, 14, 0)
        ' 2360 Dr due 30 days after 10-04-2024, less 1000: 1360 pending.
        Dim Ref As ADODB.Recordset = TestCompany.Rows("Select duedate, (Select sum(Amount) from MasterOpening where refno = 'SBR1') as Pen from MasterOpening where method = 'New Ref.' and Vchcode = " & VchCode)
        Assert.Equal(New Date(2024, 5, 10), CDate(Ref.Fields("duedate").Value))
        Assert.Equal(1360.0, CDbl(Ref.Fields("Pen").Value))
    End Sub
End Class
