Imports System.Reflection
Imports GALRAZO
Imports Xunit

' The bundle box of the bundle configuration (ListMaster, of the plain ItemBundle kind) lists on focus the items of
' Type of Items Bundle, as the item form saves them with bundles on.
Public Class BundleListTests
    <Fact>
    Public Sub BundleList_OffersTheBundleItemsAndNoOthers()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was As Boolean = GlobalConstant.ConfInventoryVij.EnableBundle
        GlobalConstant.ConfInventoryVij.EnableBundle = True
        Try
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "BL Gift Pack", .MCName = 201, .TypeOfItem = 1}, Nothing, Nothing)
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "BL Widget", .MCName = 201}, Nothing, Nothing)
            Using F As New CybeVia.frmConfigBundle
                F.ListMaster.TextBox1.GetType().GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.ListMaster.TextBox1, {EventArgs.Empty})
                Dim Names As List(Of String) = F.ListMaster.ListBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToList()
                Assert.Contains("BL Gift Pack", Names)
                Assert.DoesNotContain("BL Widget", Names)
            End Using
        Finally
            GlobalConstant.ConfInventoryVij.EnableBundle = Was
        End Try
    End Sub
End Class
