Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' An unassemble (voucher type 7) as the voucher form saves it: its item line, the finished item, goes out of stock and its
' consumed-grid lines, the BOM's raw materials, come back in; a modify replaces the stock rows.
Public Class UnassembleTests
    Private Shared Function Item(ByVal Name As String) As Long
        If TestCompany.Rows("Select Code from Master1 where Name = '" & Name & "'").EOF Then
            Dim It As New NewMasterService.udtMasterItem With {.Name = Name, .MCName = 201}
            It.UnderGrp = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 5").Fields("c").Value)
            It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
            MasterConfig.SetItemMaster(It, Nothing, Nothing)
        End If
        Return CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Name & "'").Fields("Code").Value)
    End Function

    ' The voucher's stock movement of an item (MasterBinItem, as the stock reports read it).
    Private Shared Function Stock(ByVal VchCode As Long, ByVal Code As Long) As Double
        Return CDbl(TestCompany.Rows("Select sum(V1) as q From MasterBinItem where vchcode = " & VchCode & " and MasterCode = " & Code).Fields("q").Value)
    End Function

    ' Lines as frmInventryVch.SaveInvVch hands them on: the grid's item lines, then its consumed lines.
    Private Shared Function Voucher(ByVal Widget As Long, ByVal Units As Double, ByVal Steel As Long, ByVal Copper As Long) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 7), .VchDate = New Date(2024, 4, 5), .Vchno = "UA1".PadLeft(20, " "c), .MatCent = 201, .Party = 201}
        Vch.GridInfo = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = Widget, .SrNo = 1, .MainQty = Units, .MatCentCode = 201}, New InventryVoucherUDT.TranInvBodyDetails}
        ' BOM of 1 widget: Steel 2, Copper 3.
        Vch.GridInfoConsumed = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = Steel, .SrNo = 1, .MainQty = Units * 2, .MatCentCode = 201},
            New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = Copper, .SrNo = 2, .MainQty = Units * 3, .MatCentCode = 201}, New InventryVoucherUDT.TranInvBodyDetails}
        Return Vch
    End Function

    <Fact>
    Public Sub Unassemble_TakesTheFinishedItemOut_PutsTheRawMaterialsBack()
        TestCompany.Open()
        Dim Widget As Long = Item("Unasm Widget"), Steel As Long = Item("Unasm Steel"), Copper As Long = Item("Unasm Copper")
        Dim SaveData As New InventryVoucherUDT
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = Voucher(Widget, 5, Steel, Copper)
        Dim VchCode As Long = SaveData.SaveInvVoucher(Vch, 7, Nothing, 0, "UA", Date.MinValue, False, False)
        SaveData.SaveInvVoucherConsumed(Vch, 7, VchCode)
        ' 5 widgets out; 5 x 2 = 10 steel and 5 x 3 = 15 copper in.
        Assert.Equal({-5.0, 10, 15}, {Stock(VchCode, Widget), Stock(VchCode, Steel), Stock(VchCode, Copper)})
        ' Modified to 4 widgets: 4 out, 8 and 12 in.
        Vch = Voucher(Widget, 4, Steel, Copper)
        Assert.Equal(VchCode, SaveData.SaveInvVoucher(Vch, 7, Nothing, VchCode, "UA", Date.MinValue, False, False))
        SaveData.SaveInvVoucherConsumed(Vch, 7, VchCode)
        Assert.Equal({-4.0, 8, 12}, {Stock(VchCode, Widget), Stock(VchCode, Steel), Stock(VchCode, Copper)})
    End Sub
End Class
