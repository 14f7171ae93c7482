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

    ' Clear Bill By Bill References for a group reaches the accounts of its sub-groups at every depth.
    <Fact>
    Public Sub ClearReferencesOfAGroup_ClearsItsDeeperSubGroups()
        TestCompany.Open()
        Dim Grp As Func(Of String, Long, Long) = Function(N, P) MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = N, .PrintName = N, .AliasName = "", .ParentGrp = P}, 1)
        ' CRG Debtors holds CRG North and CRG South; under North, CRG Region > CRG District > CRG Town holds the party.
        Dim Top As Long = Grp("CRG Debtors", 116)
        Dim North As Long = Grp("CRG North", Top)
        Grp("CRG South", Top)
        Dim Town As Long = Grp("CRG Town", Grp("CRG District", Grp("CRG Region", North)))
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "CRG Party", .PrintName = "CRG Party", .AliasName = "", .ParentGrp = Town}, 2)
        TestCompany.Exec("Insert into MasterOpening (MasterCode, Vchcode, Amount, method, refno, OrginalBillAmt) values (" & Party & ", 0, 500, 'New Ref.', 'CRG1', 500)")
        Dim F As New CybeVia.FrmRefManagement With {.ActionType = 1}
        F.KpListAccountRange.TextBox1.Text = "Group"
        F.KpListAccountGroup.TextBox1.Text = "CRG Debtors"
        F.ClearRecord()
        F.Dispose()
        Assert.Equal(0, CInt(TestCompany.Rows("Select count(*) as n from MasterOpening where MasterCode = " & Party).Fields("n").Value))
    End Sub
End Class
