' Exercises the discount calculation of a consumed line on the voucher form without typing into
' the grid. Each test shows the form and loads an item into row 0 through a private method. It
' then writes the line's units, quantities, prices and discount straight into the cells, invokes
' the private calculation methods and reads one cell back. The column indexes and the methods are
' private, so both tests reach them by reflection.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Stock Journal > Add, consumed lines (the form's second grid) on the company's Default Discount structure (Discount1 a percent
' of the item price), driven as VoucherConsumedPriceTests does.
Public Class ConsumedLineDiscountTests
    ''' <summary>
    ''' The binding for the form's private instance members, used by every reflection lookup in both
    ''' tests.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' A consumed line entered in its alternate unit, 2 boxes at 100 a box with Discount1 10: the discount applies to the
    ' line, 2 x 90 = 180, as it does on a main-unit line.
    <Fact>
    Public Sub DiscountOnAnAltUnitLine_LowersItsNetAmt()
        TestCompany.Open()
        ' The master's price of 50 is overwritten later by the row's own price cells, so the
        ' expected amounts follow from the cells, not from the master.
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Cons Disc Box", .MCName = 201, .MainSalePrice = "50", .MainPurPrice = 50}, Nothing, Nothing)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            ' Any modal box the form opens is closed on the next tick, so Show and the invoked
            ' methods return.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Cons Disc Box"
                ' Loads the named item into the current row, row 0 as set above; cells written
                ' after this call replace whatever it put there.
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                Dim Row As DataGridViewRow = F.KpGridConsumed.Grid.Rows(0)
                ' NetAmt starts at the undiscounted 2 x 100 = 200, so a 200 left after the
                ' calculation would mean the discount was skipped on the alternate-unit line.
                Dim Cells As New Dictionary(Of String, Object) From {
                    {"GrdTag_MainUnit", "Nos"}, {"GrdTag_AltUnit", "Box"}, {"GrdTag_SubUnit", "Pcs"}, {"GrdTag_Unit", "Box"}, {"GrdTag_PerUnitSelection", "Box"},
                    {"GrdTag_Qty", "2"}, {"GrdTag_MainQty", "4"}, {"GrdTag_AltQty", "2"}, {"GrdTag_SubQty", "24"},
                    {"GrdTag_ListPriceAU", "100"}, {"GrdTag_NetPriceAU", "100"}, {"GrdTag_NetAmt", "200"},
                    {"GrdTag_DisStructure", "501"}, {"GrdTag_Discount1", "10"}}
                For Each C In Cells
                    Row.Cells(Tag(C.Key)).Value = C.Value
                Next
                ' Runs the discount step for row 0: 10 percent off 100 gives 90 a box, and 2 boxes
                ' give the expected 180.
                F.GetType().GetMethod("CalculateDis_Consumed", Flags).Invoke(F, {0, True})
                Assert.Equal(180.0, CDbl(Row.Cells(Tag("GrdTag_NetAmt")).Value))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A consumed line of 2 Nos at 100 with Discount1 10, recalculated after its discount step: the after-discount cell
    ' keeps the price after discount, 90, not the line's discount total of 20.
    <Fact>
    Public Sub RecalculatedLine_KeepsItsPriceAfterDiscount()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Cons Disc Nos", .MCName = 201, .MainSalePrice = "50", .MainPurPrice = 50}, Nothing, Nothing)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Cons Disc Nos"
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                Dim Row As DataGridViewRow = F.KpGridConsumed.Grid.Rows(0)
                ' All three unit cells name the main unit, so the line needs no unit conversion
                ' and its price is set in ListPriceMU.
                For Each C In {"GrdTag_MainUnit", "GrdTag_Unit", "GrdTag_PerUnitSelection"}
                    Row.Cells(Tag(C)).Value = "Nos"
                Next
                For Each C In New Dictionary(Of String, String) From {{"GrdTag_Qty", "2"}, {"GrdTag_MainQty", "2"}, {"GrdTag_ListPriceMU", "100"}, {"GrdTag_NetAmt", "200"}, {"GrdTag_DisStructure", "501"}, {"GrdTag_Discount1", "10"}}
                    Row.Cells(Tag(C.Key)).Value = C.Value
                Next
                F.GetType().GetMethod("CalculateDis_Consumed", Flags).Invoke(F, {0, True})
                ' Reruns the edit calculation as if row 0's quantity cell had been edited. 10
                ' percent of 100 leaves 90 per unit, while the 2 units give a discount total of
                ' 20.
                F.GetType().GetMethod("GridEditCalculate_Consumed", Flags).Invoke(F, {Tag("GrdTag_Qty"), 0, True})
                Assert.Equal(90.0, CDbl(Row.Cells(Tag("GrdTag_AfterDiscount")).Value))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
