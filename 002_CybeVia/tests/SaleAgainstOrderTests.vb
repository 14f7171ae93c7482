Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale against a sale order: the order's save (frmInventryVch with Auto Create / Adjust Order References on) makes the
' order's references, the sale's party finds them pending, and the sale's adjustment leaves what it did not take pending.
Public Class SaleAgainstOrderTests
    <Fact>
    Public Sub OrderSavedWithAutoReferences_StaysPendingLessWhatTheSaleTook()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "SAO Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'SAO Item'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "SAO Party", .PrintName = "SAO Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Dated As New Date(2024, 4, 9)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = Dated, .Vchno = "SAO1", .Party = Party, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 20 : Vch.GridInfo(0).MatCentCode = 201 : Vch.GridInfo(0).NetAmt = 2000
        ' The order form's grid line of 20 in its working Tran2, then its save with the option on.
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MainQty, FreeMU, AltQty, FreeAU, SubQty, FreeSU, NetAmt) values ('SAOSO', 0, ?, 20, 0, 20, 0, 20, 0, 2000)", 2, Item)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 12}
        F.txtMode.TextBox1.Text = "Fixed Mode" : F.txtType2.TextBox1.Text = "Direct"
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "SAOSO")
        GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, Vch)
        Dim AutoRef As Boolean = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference
        GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference = True
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("OrderRef_AutoCreate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference = AutoRef
            F.Dispose()
        End Try
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 12, Nothing, 0, "SAOSO", Date.MinValue, False, False)
        ' A sale against orders (Fixed Mode, Against Order) of the party adjusts the order's reference type.
        Dim Rt As CybeVia.ModeTypeRectype.udtRectypeID = CybeVia.ModeTypeRectype.GetVchRectypeID(9, "Fixed Mode", "Against Order")
        Assert.True(MasterStuctures.CheckPendingOrder(Party, 9, 0, Dated, Rt.AdjRectypeID))
        ' The sale takes 12 of it, adjusting the reference as the party's picker does: 20 - 12 = 8 stay pending.
        Dim RefCode As Long = CLng(TestCompany.Rows("Select refcode from VchItemRef where method = 1 and PartyCode = " & Party).Fields("refcode").Value)
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrno, Method, refcode, rectype, ItemCode, MainQty) values ('SAOSA', 0, 1, 2, ?, ?, ?, 12)", 2, RefCode, Rt.AdjRectypeID, Item)
        Vch.Vchno = "SAO2" : Vch.GridInfo(0).MainQty = 12
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "SAOSA", Date.MinValue, False, False)
        Assert.Equal(8.0, CDbl(TestCompany.Rows("Select sum(MainQty) as mq from VchItemRef where refcode = " & RefCode).Fields("mq").Value))
    End Sub
End Class
