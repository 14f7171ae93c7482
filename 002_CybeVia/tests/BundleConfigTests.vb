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
End Class
