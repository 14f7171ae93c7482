Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The blank voucher a sale's save leaves in the form (NewBlankVchSetting): the location and party still shown stay its
' own, as their entry set them, so its lines are saved at that location with the sale's record type and priced by the
' party's price-list choices.
Public Class NextVoucherTests
    <Fact>
    Public Sub BlankVoucherAfterSave_KeepsTheLocationShown()
        TestCompany.Open()
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Data As FieldInfo = GetType(CybeVia.frmInventryVch).GetField("vchData", BindingFlags.NonPublic Or BindingFlags.Instance)
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "NVT1")
        Data.SetValue(F, New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 10), .MatCent = 201, .Party = 1083, .Rectype = 14, .RectypeAdjustID = "14", .SalePurType = "1183", .ParameterPriceLst = -10, .BatchPriceLst = -10})
        Try
            GetType(CybeVia.frmInventryVch).GetMethod("NewBlankVchSetting", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        Finally
            F.Dispose()
        End Try
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(Data.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
        Assert.Equal({201.0, 1083, 14, 14, 0, -10, -10}, {CDbl(Vch.MatCent), Vch.Party, Vch.Rectype, Val(Vch.RectypeAdjustID), Val(Vch.SalePurType), Vch.ParameterPriceLst, Vch.BatchPriceLst})
    End Sub
    ' The next voucher's transport dialog starts empty, as the window's first one did: the sale saved before had its
    ' transporter and vehicle taken in the dialog.
    <Fact>
    Public Sub BlankVoucherAfterSave_TransportDialogStartsEmpty()
        TestCompany.Open()
        Dim Dialog = Function()
                         Dim T As New CybeVia.frmTransport With {.FormID = "NVT2", .VchDate = New Date(2024, 4, 10), .tmpVchDate = "10-04-2024"}
                         T.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {EventArgs.Empty})
                         Return T
                     End Function
        Dim First As CybeVia.frmTransport = Dialog()
        First.txtTransport.TextBox1.Text = "NVT Cargo" : First.txtVechileNo.TextBox1.Text = "CH01AA1111"
        First.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(First, {Nothing, EventArgs.Empty})
        First.Dispose()
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        GetType(CybeVia.frmInventryVch).GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "NVT2")
        GetType(CybeVia.frmInventryVch).GetMethod("NewBlankVchSetting", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
        F.Dispose()
        Dim Second As CybeVia.frmTransport = Dialog()
        Assert.Equal({"", ""}, {Second.txtTransport.TextBox1.Text, Second.txtVechileNo.TextBox1.Text})
        Second.Dispose()
    End Sub
End Class
