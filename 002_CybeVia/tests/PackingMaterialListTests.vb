Imports System.Reflection
Imports GALRAZO
Imports Xunit

' A packing list's Item Name box (ListPackMaterial, of the plain ItemPacking kind) lists on focus the items of Type of Items
' Packing Material, as the item form saves them.
Public Class PackingMaterialListTests
    <Fact>
    Public Sub PackingMaterialList_OffersThePackingItemsAndNoOthers()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PM Carton Box", .MCName = 201, .TypeOfItem = If(GlobalConstant.ConfInventoryVij.EnableBundle, 2, 1)}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PM Widget", .MCName = 201}, Nothing, Nothing)
        Dim Packing As New List(Of String)
        Dim rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select Name from Master1 where MasterType = 6 and (b44 is null or b44 = 0) and V45 = " & If(GlobalConstant.ConfInventoryVij.EnableBundle, 2, 1) & " order by Name")
        Do While Not rs.EOF : Packing.Add(rs.Fields("Name").Value) : rs.MoveNext() : Loop
        Using F As New CybeVia.frmVchPackingList
            F.ListPackMaterial.TextBox1.GetType().GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.ListPackMaterial.TextBox1, {EventArgs.Empty})
            Dim Names As List(Of String) = F.ListPackMaterial.ListBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToList()
            Assert.Contains("PM Carton Box", Names)
            Assert.Equal(Packing, Names)
        End Using
    End Sub
End Class
