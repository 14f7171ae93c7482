Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Miscellaneous Data Entry > Packing List on a series with an item description setup: a new voucher has the line slots the
' description box's Ok is copied into, and the line's working row takes the description typed for it (the save's T1).
Public Class PackingList2DescriptionTests
    <Fact>
    Public Sub NewVoucher_KeepsTheDescriptionTypedForALine()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLD Carton", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .tmpSeriescode = Series}
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_ItemName", Flags).GetValue(F))).Value = "PLD Carton"
            CybeVia.Module1.tmpUdtVchInfo(0).ItemDesc(0).DesciptionValue = "Red"   ' as the description box's Ok leaves it
            Dim Lines As Array = CType(F.GetType().GetField("vchData", Flags).GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails).GridInfo
            F.GetType().GetMethod("UpdateRowSetting", Flags).Invoke(F, {0, 0})
            Dim Desc1 As String = GlobalConstant.KP_Query("Select Desc1 From tran2 where FormID = ? and SrNo = 0", 2, F.GetType().GetField("FormID", Flags).GetValue(F)).Fields("Desc1").Value & ""
            Assert.Equal({"1000", "Red"}, {CStr(If(Lines Is Nothing, 0, Lines.Length)), Desc1})
        End Using
    End Sub
End Class
