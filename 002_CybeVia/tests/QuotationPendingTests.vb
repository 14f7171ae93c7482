Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale against a sale quotation: the quotation's save (frmInventryVch with Auto Create / Adjustment Quotations References
' on) makes the quotation's references, and a sale Against Quote that takes a part of it leaves the rest pending.
Public Class QuotationPendingTests
    <Fact>
    Public Sub QuotationSavedWithAutoReferences_StaysPendingLessWhatTheSaleTook()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "QTP Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'QTP Item'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "QTP Party", .PrintName = "QTP Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Dated As New Date(2024, 4, 11)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = Dated, .Vchno = "QTP1", .Party = Party, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 10 : Vch.GridInfo(0).MatCentCode = 201 : Vch.GridInfo(0).NetAmt = 1000
        ' The quotation form's grid line of 10 in its working Tran2, then its save with the option on.
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MainQty, FreeMU, AltQty, FreeAU, SubQty, FreeSU, NetAmt) values ('QTPSQ', 0, ?, 10, 0, 10, 0, 10, 0, 1000)", 2, Item)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 26}
        F.txtMode.TextBox1.Text = "Fixed Mode" : F.txtType2.TextBox1.Text = "Direct"
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "QTPSQ")
        GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, Vch)
        Dim AutoRef As Boolean = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef
        GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef = True
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("OrderRef_AutoCreate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef = AutoRef
            F.Dispose()
        End Try
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 26, Nothing, 0, "QTPSQ", Date.MinValue, False, False)
        ' A sale against quotations (Fixed Mode, Against Quote) of the party adjusts the quotation's reference type.
        Dim Rt As CybeVia.ModeTypeRectype.udtRectypeID = CybeVia.ModeTypeRectype.GetVchRectypeID(9, "Fixed Mode", "Against Quote")
        Assert.True(MasterStuctures.CheckPendingQuation(Party, 9, 0, 0, Dated, Rt.AdjRectypeID))
        ' The sale takes 4 of it, adjusting the reference as the party's picker does: 10 - 4 = 6 stay pending.
        Dim RefCode As Long = CLng(TestCompany.Rows("Select refcode from VchItemRef where method = 1 and PartyCode = " & Party).Fields("refcode").Value)
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrno, Method, refcode, rectype, ItemCode, MainQty) values ('QTPSA', 0, 1, 2, ?, ?, ?, 4)", 2, RefCode, Rt.AdjRectypeID, Item)
        Vch.Vchno = "QTP2" : Vch.GridInfo(0).MainQty = 4
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "QTPSA", Date.MinValue, False, False)
        Assert.Equal(6.0, CDbl(TestCompany.Rows("Select sum(MainQty) as mq from VchItemRef where refcode = " & RefCode).Fields("mq").Value))
    End Sub

    ' A purchase against an open purchase quotation lists the party's pending quotation with the quotation's own date.
    <Fact>
    Public Sub PurchaseAgainstOpenQuote_ListsTheQuotationWithItsDate()
        TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "QTP3 Party", .PrintName = "QTP3 Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Dated As New Date(2024, 4, 12)
        GlobalConstant.KP_Query("Insert into VchItemRef (method, PartyCode, rectype, refcode, vchcode, VchType, Dated, MainQty, vchno) values (1, ?, 17, 930301, 930301, 27, ?, 10, 'QTP3')", 1, Party, Dated)
        Using F As New CybeVia.frmPendingVch With {.Vchtype = 2, .RectypeID = 17, .PickOrdQuatChallan = 3, .openVchType = 3, .PartyCode = Party, .tmpDate = New Date(2024, 4, 20)}
            F.Show()
            Dim Row As System.Windows.Forms.ListViewItem = F.ListPendingVch.Items.Cast(Of System.Windows.Forms.ListViewItem)().Single(Function(I) I.Text = "QTP3")
            Assert.Equal(GlobalConstant.SetDate_2_RomanNepali(Dated), Row.SubItems(1).Text)
        End Using
    End Sub

    ' A sale against an open sale quotation, with the quotation list set to the parties of the party's own kind (2), lists
    ' the party's pending quotation.
    <Fact>
    Public Sub SaleAgainstOpenQuote_PartiesOfTheSameKind_ListsTheQuotation()
        TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "QTP4 Party", .PrintName = "QTP4 Party", .AliasName = "", .ParentGrp = 116}, 2)
        GlobalConstant.KP_Query("Insert into VchItemRef (method, PartyCode, rectype, refcode, vchcode, VchType, Dated, MainQty, vchno) values (1, ?, 2, 930401, 930401, 26, ?, 10, 'QTP4')", 1, Party, New Date(2024, 4, 12))
        Dim PartyList As Integer = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList
        GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 2
        Try
            Using F As New CybeVia.frmPendingVch With {.Vchtype = 9, .RectypeID = 2, .PickOrdQuatChallan = 3, .openVchType = 3, .PartyCode = Party, .tmpDate = New Date(2024, 4, 20)}
                F.Show()
                Assert.Contains("QTP4", F.ListPendingVch.Items.Cast(Of System.Windows.Forms.ListViewItem)().Select(Function(I) I.Text))
            End Using
        Finally
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = PartyList
        End Try
    End Sub
End Class
