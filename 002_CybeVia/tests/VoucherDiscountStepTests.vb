' Tests the item-wise discount of a sales voucher by driving the form's private members through
' reflection. Each test writes a discount structure into DisStructure under a fixed master code
' and opens the form. The first two tests point series 258 at that structure, pick the item
' through the item list's Enter handler, type the price and then the discount, and read the line's
' Tran2 row. The third sets the structure and every unit and price cell on the grid row itself and
' recomputes. The DisStructure rows and the series config are shared company state, so each test
' deletes its rows first and restores or deletes in Finally.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series with Item-wise Discount on a structure of two steps, 10% of the item price and a
' multiplication factor, and no markup: a line of 10 at 100 with 10 typed in Discount1 (Enter) is worth 900 in its
' working tran2 row, and still is when the line is worked again from its structure; the markup steps do not take
' the discount structure's step kinds.
Public Class VoucherDiscountStepTests
    <Fact>
    Public Sub DiscountStepKinds_AreNotTakenByTheMarkups()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Step Soap", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        ' Clearing first keeps rows left by an earlier run from doubling the steps at the same
        ' srno.
        GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9601", 1)
        GlobalConstant.KP_Query("Insert into DisStructure (mastercode, srno, discaption, naturedisc, ValueCalOn, accpost, accheadpost, AffectCostGoods) values (9601, 1, 'Trade', 0, 0, 0, 0, 0)", 1)
        GlobalConstant.KP_Query("Insert into DisStructure (mastercode, srno, discaption, naturedisc, ValueCalOn, accpost, accheadpost, AffectCostGoods) values (9601, 2, 'Factor', 6, 0, 0, 0, 0)", 1)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Before is what Finally writes back, so later tests see series 258 as the seeded company
        ' had it.
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Dim Disc As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Disc.ItmDiscount = True : Disc.ItmDiscMaster = 9601
        GlobalConstant.C_Config.SaveSeriesPlain(258, Disc)
        Try
            Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
                F.Show()
                ' The sale type is found by name in the seeded company, so the test does not
                ' depend on its code.
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_ItmName"))
                F.ListMasters.LBI.ListBox1.Items.Add("Step Soap")
                F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                ' The handler returns a Task; waiting on it makes sure the item is on the row
                ' before the quantities are written.
                CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                ' Qty and MainQty are both set by hand, so no unit conversion has to run for a
                ' one-unit line.
                Row.Cells(Tag("GrdTag_Qty")).Value = 10 : Row.Cells(Tag("GrdTag_MainQty")).Value = 10
                Dim Enter = Sub(Col As String, Typed As String)
                                ' A DataGridView refuses a cell of a hidden column as its current
                                ' cell, so the column is shown first.
                                F.KpGridW1.Grid.Columns(Tag(Col)).Visible = True
                                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag(Col))
                                F.txtNumber.TextBox1.Text = Typed
                                ' Enter through the grid's row/column handler commits txtNumber to
                                ' the current cell and works the line as typing does.
                                F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
                            End Sub
                ' The price goes in before the discount, so the 10% step is worked on 100.
                Enter("GrdTag_ListPriceAllUnit", "100")
                Enter("GrdTag_Discount1", "10")
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                ' 10 pieces at 100 is 1000, and 10% off leaves 900.
                Assert.Equal(900.0, CDbl(Line.Fields("NetAmt").Value))
                ' Working the line again from its structure (as a price list change does) keeps the discount.
                F.GetType().GetMethod("CalculateDis", Flags).Invoke(F, {0, True})
                Line = GlobalConstant.KP_Query("Select NetAmt, AfterDiscount from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                ' AfterDiscount is the per-piece price, 100 less 10% = 90. The list price still
                ' reads 100, so working the line again did not write the discounted price back
                ' into it.
                Assert.Equal({900.0, 90.0, 100.0}, {CDbl(Line.Fields("NetAmt").Value), CDbl(Line.Fields("AfterDiscount").Value), CDbl(Row.Cells(Tag("GrdTag_ListPriceAllUnit")).Value)})
            End Using
        Finally
            ' Restored even when an assert fails, so the other tests in this class and elsewhere
            ' run on the plain series.
            GlobalConstant.C_Config.SaveSeriesPlain(258, Before)
            GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9601", 1)
        End Try
    End Sub

    ' The same line on a structure of one Percent Inc step (naturedisc 5) of the item price: 10 typed in Discount1
    ' takes its 10 a piece in that step, so its DisAmt1 shows 10 and the line is worth 900.
    <Fact>
    Public Sub PercentIncStep_IsTakenByTheDiscount()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Step Soap", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9602", 1)
        GlobalConstant.KP_Query("Insert into DisStructure (mastercode, srno, discaption, naturedisc, ValueCalOn, accpost, accheadpost, AffectCostGoods) values (9602, 1, 'Inc', 5, 0, 0, 0, 0)", 1)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Dim Disc As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Disc.ItmDiscount = True : Disc.ItmDiscMaster = 9602
        GlobalConstant.C_Config.SaveSeriesPlain(258, Disc)
        Try
            Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_ItmName"))
                F.ListMasters.LBI.ListBox1.Items.Add("Step Soap")
                F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                Row.Cells(Tag("GrdTag_Qty")).Value = 10 : Row.Cells(Tag("GrdTag_MainQty")).Value = 10
                ' Same two entries as the first test, in the same order: price 100, then 10 in
                ' Discount1.
                For Each C As String() In {New String() {"GrdTag_ListPriceAllUnit", "100"}, New String() {"GrdTag_Discount1", "10"}}
                    F.KpGridW1.Grid.Columns(Tag(C(0))).Visible = True
                    F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag(C(0)))
                    F.txtNumber.TextBox1.Text = C(1)
                    F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
                Next
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                ' DisAmt1 shows the 10 taken off each piece; 10 pieces at 100 − 10 = 90 give 900.
                Assert.Equal({10.0, 900.0}, {CDbl(Row.Cells(Tag("GrdTag_DisAmt1")).Value), CDbl(Line.Fields("NetAmt").Value)})
            End Using
        Finally
            GlobalConstant.C_Config.SaveSeriesPlain(258, Before)
            GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9602", 1)
        End Try
    End Sub
    ' Update Discount on a line of 2 Box (12 Pcs a box) at 120 a box, priced per Pcs, with a 10% item price step: the
    ' amount is 2 boxes at 108, 216.
    <Fact>
    Public Sub UpdateDiscount_AltUnitLinePricedPerMainUnit_AmountIsFromAltQty()
        TestCompany.Open()
        ' This test names the structure on the grid row through GrdTag_DisStructure, so it leaves
        ' the series config alone.
        GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9602", 1)
        GlobalConstant.KP_Query("Insert into DisStructure (mastercode, srno, discaption, naturedisc, ValueCalOn, accpost, accheadpost, AffectCostGoods) values (9602, 1, 'Trade', 0, 0, 0, 0, 0)", 1)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Try
            Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                ' Each cell the recompute reads is set by hand. Unit is Box while PerUnitSelection
                ' is Pcs, with AltQty 2 against MainQty 24 (12 a box). NetAmt starts at 0 so the
                ' asserted amount can only come from the recompute.
                For Each C In {({"MainUnit", "Pcs"}), ({"AltUnit", "Box"}), ({"SubUnit", ""}), ({"Unit", "Box"}), ({"PerUnitSelection", "Pcs"}), ({"DisStructure", "9602"}), ({"Discount1", "10"}), ({"ListPriceMU", "10"}), ({"ListPriceAU", "120"}), ({"Qty", "2"}), ({"AltQty", "2"}), ({"MainQty", "24"}), ({"NetAmt", "0"})}
                    Row.Cells(Tag("GrdTag_" & C(0))).Value = C(1)
                Next
                ' Row 0 is worked again from the structure named on the row, as Update Discount
                ' does.
                F.GetType().GetMethod("CalculateDis_Re", Flags).Invoke(F, {0, True})
                ' 120 a box less 10% is 108, and 2 boxes at 108 is 216.
                Assert.Equal(216.0, CDbl(Row.Cells(Tag("GrdTag_NetAmt")).Value))
            End Using
        Finally
            ' The structure rows are removed even if the form fails to open or the assert fails.
            GlobalConstant.KP_Query("Delete from DisStructure where mastercode = 9602", 1)
        End Try
    End Sub
End Class
