Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The packing list's pending-items picker offers of a delivery note line only what the saved packing lists against the
' delivery note do not already pack.
Public Class PackingListPendingTests
    <Fact>
    Public Sub PendingItems_LeaveOutWhatSavedPackingListsPack()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLP Carton", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLP Widget", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLP Carton", 6), Widget As Long = GlobalConstant.C_MS.MasterName2Code("PLP Widget", 6)
        Dim Dn As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 12), .Vchno = "PLP1", .MatCent = 201}
        Dn.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Dn.GridInfo(0).ItemCode = Widget : Dn.GridInfo(0).MainQty = 20 : Dn.GridInfo(0).SrNo = 1
        Dim DnCode As Long = New InventryVoucherUDT().SaveInvVoucher(Dn, 11, Nothing, 0, "PLPDN", Date.MinValue, False, False)
        Dim Pl As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 12), .Vchno = "PLP2", .MatCent = 201, .ExternalVchCode = DnCode}
        Pl.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Pl.GridInfo(0).ItemCode = Carton : Pl.GridInfo(0).SrNo = 1
        Pl.GridInfo(0).udtPackListRef = New Object() {New InventryVoucherUDT.udtVchPackListInvBodyDetails With {.SrNo = 1, .BillMainQty = 1, .ItemCode = Widget, .MainQty = 15, .DisAmt1 = 1}, Nothing}
        Call New InventryVoucherUDT().SaveInvVoucher(Pl, 35, Nothing, 0, "PLPSAVE", Date.MinValue, False, False)
        Using F As New CybeVia.FrmPendPackList With {.Vchcode = DnCode, .Vchtype = 35, .FormID = "PLPNEW", .ItemGridSrno = 1}
            F.GetType().GetMethod("loadPendingItemData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.ParameterList, DnCode, "-99999,-99999", "-99999,-99999", 1L, 1L, "PLPNEW"})
            Assert.Equal(1, F.ParameterList.Items.Count)
            Assert.Equal(5.0, Val(Split(F.ParameterList.Items(0).Tag & "", ";")(1)))
        End Using
    End Sub
End Class
