Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A purchase against a purchase order: the order's save (frmInventryVch with the purchase orders' Auto Create / Adjust Order
' References on) makes the order's references, and a purchase Against Order that takes a part of it leaves the rest pending.
Public Class PurchaseOrderPendingTests
    <Fact>
    Public Sub PurchaseOrderSavedWithAutoReferences_StaysPendingLessWhatThePurchaseTook()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "POP Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'POP Item'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "POP Party", .PrintName = "POP Party", .AliasName = "", .ParentGrp = 117}, 2)
        Dim Dated As New Date(2024, 4, 10)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = Dated, .Vchno = "POP1", .Party = Party, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 40 : Vch.GridInfo(0).MatCentCode = 201 : Vch.GridInfo(0).NetAmt = 400
        ' The order form's grid line of 40 in its working Tran2, then its save with the option on.
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MainQty, FreeMU, AltQty, FreeAU, SubQty, FreeSU, NetAmt) values ('POPPO', 0, ?, 40, 0, 40, 0, 40, 0, 400)", 2, Item)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 13}
        F.txtMode.TextBox1.Text = "Fixed Mode" : F.txtType2.TextBox1.Text = "Direct"
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "POPPO")
        GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, Vch)
        Dim AutoRef As Boolean = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference
        GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference = True
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("OrderRef_AutoCreate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference = AutoRef
            F.Dispose()
        End Try
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 13, Nothing, 0, "POPPO", Date.MinValue, False, False)
        ' A purchase against orders (Fixed Mode, Against Order) of the party adjusts the order's reference type.
        Dim Rt As CybeVia.ModeTypeRectype.udtRectypeID = CybeVia.ModeTypeRectype.GetVchRectypeID(2, "Fixed Mode", "Against Order")
        Assert.True(MasterStuctures.CheckPendingOrder(Party, 2, 0, Dated, Rt.AdjRectypeID))
        ' The purchase takes 25 of it, adjusting the reference as the party's picker does: 40 - 25 = 15 stay pending.
        Dim RefCode As Long = CLng(TestCompany.Rows("Select refcode from VchItemRef where method = 1 and PartyCode = " & Party).Fields("refcode").Value)
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrno, Method, refcode, rectype, ItemCode, MainQty) values ('POPPU', 0, 1, 2, ?, ?, ?, 25)", 2, RefCode, Rt.AdjRectypeID, Item)
        Vch.Vchno = "POP2" : Vch.GridInfo(0).MainQty = 25
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 2, Nothing, 0, "POPPU", Date.MinValue, False, False)
        Assert.Equal(15.0, CDbl(TestCompany.Rows("Select sum(MainQty) as mq from VchItemRef where refcode = " & RefCode).Fields("mq").Value))
    End Sub
End Class
