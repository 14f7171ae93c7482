Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The bundle configuration grids (purchase: frmConfigBundle, sale: frmConfigBundleSale), as a row's cells are typed.
Public Class BundleConfigTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' A row of 2 at a list price of 100: markup 10 typed twice gives 110 (amount 220), not 121; discount 10 then gives
    ' 99, and the discount cleared back to 0 gives 110 again, not the stale 99.
    Private Shared Sub MarkupAndDiscount_StartFromTheListPrice(F As Form, Grid As DataGridView)
        Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
        Dim Row As DataGridViewRow = Grid.Rows(0)
        Grid.CurrentCell = Row.Cells(Tag("GrdTag_Markup"))
        Row.Cells(Tag("GrdTag_MainQty")).Value = "2.00"
        Row.Cells(Tag("GrdTag_ListPriceMU")).Value = "100.00"
        Row.Cells(Tag("GrdTag_GrdPrice")).Value = "100.00"
        Row.Cells(Tag("GrdTag_Discount")).Value = "0.00"
        Row.Cells(Tag("GrdTag_Markup")).Value = "10.00"
        Dim Calc = Sub(Col As String) F.GetType().GetMethod("GridCellEditCalculate", Flags).Invoke(F, {Tag(Col)})
        Calc("GrdTag_Markup")
        Calc("GrdTag_Markup")
        Assert.Equal({110.0, 220.0}, {Val(Row.Cells(Tag("GrdTag_GrdPrice")).Value), Val(Row.Cells(Tag("GrdTag_GrdAmount")).Value)})
        Row.Cells(Tag("GrdTag_Discount")).Value = "10.00"
        Calc("GrdTag_Discount")
        Assert.Equal(99.0, Val(Row.Cells(Tag("GrdTag_GrdPrice")).Value))
        Row.Cells(Tag("GrdTag_Discount")).Value = "0.00"
        Calc("GrdTag_Discount")
        Assert.Equal({110.0, 220.0}, {Val(Row.Cells(Tag("GrdTag_GrdPrice")).Value), Val(Row.Cells(Tag("GrdTag_GrdAmount")).Value)})
    End Sub

    <Fact>
    Public Sub PurchaseBundle_MarkupAndDiscount_StartFromTheListPrice()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigBundle
            F.Show()
            MarkupAndDiscount_StartFromTheListPrice(F, F.KpGridW1.Grid)
        End Using
    End Sub

    <Fact>
    Public Sub SaleBundle_MarkupAndDiscount_StartFromTheListPrice()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigBundleSale
            F.Show()
            MarkupAndDiscount_StartFromTheListPrice(F, F.KpGridW1.Grid)
        End Using
    End Sub

    ' Enter on a number typed in the last visible column of the last of the 100 rows keeps the cursor on that row
    ' instead of reaching for a row 101.
    <Fact>
    Public Sub PurchaseBundle_EnterOnTheLastRow_StaysOnIt()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigBundle
            F.Show()
            Dim Grid As DataGridView = F.KpGridW1.Grid
            Dim LastCol As Integer = Grid.Columns.Cast(Of DataGridViewColumn).Last(Function(C) C.Visible).Index
            Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(LastCol)
            F.txtNumber.TextBox1.Text = "5"
            F.GetType().GetMethod("txtNumber_Text_KeyDown", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
            Assert.Equal(Grid.RowCount - 1, Grid.CurrentCell.RowIndex)
        End Using
    End Sub

    ' An item priced on its sub unit (5 per sub unit, 8 to sell), 4 sub units to the alternate unit (the default order
    ' Sub/Alt) and 10 alternate units to the main unit, chosen in a row: the main list price comes from the purchase
    ' price, 5 x 4 x 10 = 200, not from the sale price (320).
    Private Shared Function SubPricedItemListPrice(F As Form, ListMaster As CybeVia.KPListBox, Grid As DataGridView) As Double
        TestCompany.Exec("Delete From Master1 Where Code In (91101, 91102)")
        TestCompany.Exec("Insert Into Master1 ([Code],[MasterType],[Name],[PrintName]) Values (91101, 8, 'BC Box', 'BC Box')")
        TestCompany.Exec("Insert Into Master1 ([Code],[MasterType],[Name],[PrintName]) Values (91102, 8, 'BC Gm', 'BC Gm')")
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "BC Sub Priced", .MCName = 201, .MainUnit = 1149, .AltUnit = 91101, .AltConFact = 10, .SubUnit = 91102, .SubConFact = 4, .PurPriceAppON = 2, .SubPurPrice = 5, .SubSalePrice = 8}, Nothing, Nothing)
        Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
        Grid.CurrentCell = Grid.Rows(0).Cells(Tag("GrdTag_Name"))
        Dim List = ListMaster.ListBox1
        List.Items.Clear() : List.Items.Add("BC Sub Priced") : List.SelectedIndex = 0
        F.GetType().GetMethod("ListMaster_Text_KeyDown", Flags).Invoke(F, {ListMaster, New KeyEventArgs(Keys.Enter)})
        Return Val(Grid.Rows(0).Cells(Tag("GrdTag_ListPriceMU")).Value)
    End Function

    <Fact>
    Public Sub PurchaseBundle_SubPricedItem_TakesItsListPriceFromThePurchasePrice()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigBundle With {.VchType = GlobalConstant.PURCHASE}
            F.Show()
            Assert.Equal(200.0, SubPricedItemListPrice(F, F.ListMaster, F.KpGridW1.Grid))
        End Using
    End Sub

    <Fact>
    Public Sub SaleBundle_SubPricedItem_TakesItsListPriceFromThePurchasePrice()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigBundleSale With {.VchType = CybeVia.List_TransactionTypes.SalesOrder}
            F.Show()
            Assert.Equal(200.0, SubPricedItemListPrice(F, F.ListMaster, F.KpGridW1.Grid))
        End Using
    End Sub
End Class
