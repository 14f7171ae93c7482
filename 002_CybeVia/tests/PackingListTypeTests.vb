Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A packing list against a challan: the form's Type box offers its two kinds, and the one picked gives the voucher type
' whose vouchers of the party still to be packed txtParty_Text_Validate offers (here the party's delivery note).
Public Class PackingListTypeTests
    <Fact>
    Public Sub PackingListTypeBox_OffersSalesAndChallans_AndTheChallanTypeFindsThePartysDeliveryNote()
        TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "PLT Party", .PrintName = "PLT Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 11), .Vchno = "PLT1", .Party = Party, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 11, Nothing, 0, "PLTDN", Date.MinValue, False, False)
        Dim F As New CybeVia.frmVchPackingList With {.InventryVchtype = 35}
        Try
            GetType(CybeVia.frmVchPackingList).GetMethod("PackType_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {F, EventArgs.Empty})
            Assert.Equal(New Object() {"Against Sales", "Against Challan"}, F.txtType2.ListBox1.Items.Cast(Of Object)().ToArray())
            Assert.Equal("Against Sales", F.txtType2.TextBox1.Text)
        Finally
            F.Dispose()
        End Try
        ' "Against Challan" is the party's delivery notes (11), as txtParty_Text_Validate reads the box.
        Assert.True(CybeVia.GlobalVariables.PackPenVoucher(Party, 11))
    End Sub
End Class
