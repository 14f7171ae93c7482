Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Stock Journal > Add, consumed lines (the form's second grid), driven as StockJournalConsumedTests does.
Public Class VoucherConsumedPriceTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' Opens a Stock Journal, puts Item on consumed line Row and types Qty there (Enter on Qty), closing any dialog.
    Private Shared Sub WithJournal(Item As String, Work As Action(Of CybeVia.frmInventryVch, Func(Of String, Integer)))
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Item, .MCName = 201, .MainSalePrice = "50", .MainPurPrice = 50}, Nothing, Nothing)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Work(F, Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F)))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    Private Shared Sub LineWithQty(F As CybeVia.frmInventryVch, Tag As Func(Of String, Integer), Row As Integer, Item As String, Qty As String)
        F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(Row).Cells(Tag("GrdTag_ItmName"))
        F.ListMastersConsumed.TextBox1.Text = Item
        F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
        TypeQty(F, Tag, Row, Qty)
    End Sub

    Private Shared Sub TypeQty(F As CybeVia.frmInventryVch, Tag As Func(Of String, Integer), Row As Integer, Qty As String)
        F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(Row).Cells(Tag("GrdTag_Qty"))
        F.txtNumberConsumed.TextBox1.Text = Qty
        F.GetType().GetMethod("txtNumberConsumed_Text_KeyDown", Flags).Invoke(F, {F.txtNumberConsumed, New KeyEventArgs(Keys.Enter)})
    End Sub

    ' A free quantity typed on a line whose sub unit is converted Alt/Sub (factor 12): 24 free alternate units, or 48
    ' free main units at 2 a box, give 24 / 12 = 2 free sub units, the way the line's own Alt/Sub quantities convert.
    <Fact>
    Public Sub FreeQtyOnAnAltSubLine_ConvertsToSubUnitsByDividing()
        WithJournal("Cons Box Ware", Sub(F, Tag)
                                         LineWithQty(F, Tag, 0, "Cons Box Ware", "1")
                                         Dim Row As DataGridViewRow = F.KpGridConsumed.Grid.Rows(0)
                                         Row.Cells(Tag("GrdTag_Unit")).Value = "Nos" : Row.Cells(Tag("GrdTag_AltUnit")).Value = "Box" : Row.Cells(Tag("GrdTag_SubUnit")).Value = "Pcs"
                                         Row.Cells(Tag("GrdTag_ConFTypeAU")).Value = "Nos/Box" : Row.Cells(Tag("GrdTag_ConFAU")).Value = "2"
                                         Row.Cells(Tag("GrdTag_ConFTypeSU")).Value = "Box/Pcs" : Row.Cells(Tag("GrdTag_ConFSU")).Value = "12"
                                         Dim Edit = Function(Col As String, Value As String) As Double
                                                        Row.Cells(Tag(Col)).Value = Value
                                                        F.GetType().GetMethod("GridCellEditCalculate_Consumed", Flags).Invoke(F, {Tag(Col), 0, True})
                                                        Return CDbl(Row.Cells(Tag("GrdTag_FreeSU")).Value)
                                                    End Function
                                         Assert.Equal({2.0, 2.0}, {Edit("GrdTag_FreeAU", "24"), Edit("GrdTag_FreeMU", "48")})
                                     End Sub)
    End Sub

    ' The same item on two consumed lines, each linked (method 1) to its own reference: retyping the first line's
    ' quantity updates the first link only, and the second keeps its own quantity.
    <Fact>
    Public Sub RetypedQtyOfOneLine_LeavesTheReferenceOfTheOtherLineOfTheSameItem()
        WithJournal("Cons Gear", Sub(F, Tag)
                                     LineWithQty(F, Tag, 0, "Cons Gear", "3")
                                     LineWithQty(F, Tag, 1, "Cons Gear", "5")
                                     Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                                     Dim Item As Long = GlobalConstant.C_MS.MasterName2Code("Cons Gear", 6, 0)
                                     For Each L As Integer In {1, 2}
                                         GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values (?, ?, ?, ?, 1, 0, ?)", 2, FormID, L, L, Item, If(L = 1, 3, 5))
                                     Next
                                     TypeQty(F, Tag, 0, "4")
                                     Dim Link = Function(L As Integer) CDbl(GlobalConstant.KP_Query("Select MainQty from VchItemRef where FormID = ? and ItemSrno = ?", 2, FormID, L).Fields("MainQty").Value)
                                     Assert.Equal({4.0, 5.0}, {Link(1), Link(2)})
                                 End Sub)
    End Sub
End Class
