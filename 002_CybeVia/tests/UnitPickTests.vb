Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series never configured: after Qty and Enter the line stands on its Unit; a unit typed there ("P",
' Enter, as the unit list is keyed) leaves the cursor on the price, as Enter alone on Unit does, not on Net Amt.
Public Class UnitPickTests
    <Fact>
    Public Sub UnitTypedAfterQty_EnterMovesToThePrice()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Unit Soap", .MCName = 201, .MainUnit = 1149, .AltUnit = 1149, .AltConFact = 1, .SubUnit = 1149, .SubConFact = 1}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            ' The space the unit cell sends on (SendKeys) goes to the active window's focused control.
            FormKeys.Show(F)
            F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'L/GST-Exempt'").Fields("Code").Value), 0))
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
            F.ListMasters.LBI.ListBox1.Items.Add("Unit Soap")
            F.ListMasters.LBI.ListBox1.SelectedIndex = 0
            CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
            F.txtNumber.TextBox1.Text = "2"
            F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
            FormKeys.WaitFor(Function() F.KpGridW1.Grid.CurrentCell.ColumnIndex = Tag("GrdTag_Unit"), "the cursor on Unit")
            ' "P" on the Unit cell opens the unit list with it; Enter in the list comes as KeyDown, then its Chr(13).
            Dim Box As TextBox = F.ListPriceOn.TextBox1, Typed As String = ""
            AddHandler Box.KeyPress, Sub(s, e) Typed &= e.KeyChar
            F.GetType().GetMethod("KpGridW1_RowColKeyPress", Flags).Invoke(F, {F.KpGridW1, New KeyPressEventArgs("P"c)})
            FormKeys.WaitFor(Function() Typed = " ", "the space in the unit list")
            Box.GetType().GetMethod("OnKeyDown", Flags).Invoke(Box, {New KeyEventArgs(Keys.Enter)})
            Box.GetType().GetMethod("OnKeyPress", Flags).Invoke(Box, {New KeyPressEventArgs(ChrW(13))})
            Dim Settled As Date = Now.AddSeconds(1)
            FormKeys.WaitFor(Function() Now > Settled, "the keys the Enter sent on")
            Assert.Equal({"Pcs.", Tag("GrdTag_ListPriceAllUnit").ToString()}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_Unit")).Value), F.KpGridW1.Grid.CurrentCell.ColumnIndex.ToString()})
        End Using
    End Sub
End Class
