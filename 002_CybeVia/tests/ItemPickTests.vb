Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series whose item description setup was never saved (its Master1 text fields are ''): the series
' loads with no description lines, and Enter on an item picked from the item list moves the row on to its Qty.
Public Class ItemPickTests
    <Fact>
    Public Sub SeriesWithoutDescriptionSetup_EnterOnThePickedItemMovesToQty()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Pick Soap", .MCName = 201}, Nothing, Nothing)
        Assert.Equal("0", GlobalConstant.C_Config.LoadVoucherSeriesConfig(258).udtMasterConfigDesFld.NoofAddFld)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            ' Opened as the key tests open their forms, so keys an earlier test left do not reach its date box.
            FormKeys.Show(F)
            F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1183, 0))
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
            F.ListMasters.LBI.ListBox1.Items.Add("Pick Soap")
            F.ListMasters.LBI.ListBox1.SelectedIndex = 0
            CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
            Assert.Equal({"Pick Soap", Tag("GrdTag_Qty").ToString()}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName")).Value), F.KpGridW1.Grid.CurrentCell.ColumnIndex.ToString()})
        End Using
    End Sub

    ' G typed on a new line's item cell opens the item list with it; Enter takes the item starting with G, not the first.
    <Fact>
    Public Sub ItemTypedByItsFirstLetter_EnterTakesTheItemStartingWithIt()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Bolt Pick", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Gear Pick", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            ' The space and backspace the item cell sends on (SendKeys) go to the active window's focused control.
            FormKeys.Show(F)
            F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1183, 0))
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
            F.ListMasters.LBI.ListBox1.Items.AddRange({"Bolt Pick", "Gear Pick"})
            F.ListMasters.LBI.ListBox1.SelectedIndex = 0
            Dim Typed As String = ""
            AddHandler F.ListMasters.TextBox1.KeyPress, Sub(s, e) Typed &= e.KeyChar
            F.GetType().GetMethod("KpGridW1_RowColKeyPress", Flags).Invoke(F, {F.KpGridW1, New KeyPressEventArgs("G"c)})
            FormKeys.WaitFor(Function() Typed = " " & ChrW(8), "the space and backspace in the item list")
            CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
            Assert.Equal("Gear Pick", CStr(F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName")).Value))
        End Using
    End Sub
End Class
