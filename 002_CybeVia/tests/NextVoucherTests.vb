Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The blank voucher a sale's save leaves in the form (NewBlankVchSetting): the location and party still shown stay its
' own, as their entry set them, so its lines are saved at that location with the sale's record type.
Public Class NextVoucherTests
    <Fact>
    Public Sub BlankVoucherAfterSave_KeepsTheLocationShown()
        TestCompany.Open()
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Data As FieldInfo = GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance)
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "NVT1")
        Data.SetValue(F, New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 10), .MatCent = 201, .Party = 1083, .Rectype = 14, .RectypeAdjustID = "14", .SalePurType = "1183"})
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("NewBlankVchSetting", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            F.Dispose()
        End Try
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(Data.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
        Assert.Equal({201.0, 1083, 14, 14, 0}, {CDbl(Vch.MatCent), Vch.Party, Vch.Rectype, Val(Vch.RectypeAdjustID), Val(Vch.SalePurType)})
    End Sub
End Class
