Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series never configured: after Qty and Enter the line stands on its Unit; a unit typed there ("P",
' Enter, as the unit list is keyed) leaves the cursor on the price, as Enter alone on Unit does, not on Net Amt.
Public Class UnitPickTests
    <DllImport("libX11.so.6")>
    Private Shared Function XSetInputFocus(Display As IntPtr, Window As IntPtr, RevertTo As Integer, Time As IntPtr) As Integer
    End Function

    <Fact>
    Public Sub UnitTypedAfterQty_EnterMovesToThePrice()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Unit Soap", .MCName = 201, .MainUnit = 1149, .AltUnit = 1149, .AltConFact = 1, .SubUnit = 1149, .SubConFact = 1}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Pump As Action = Sub()
                                 For I As Integer = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
                             End Sub
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            F.Show()
            ' Keys the program sends on (SendKeys) go to the active window, which under Xvfb no window manager sets.
            Dim X11 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
            XSetInputFocus(CType(X11.GetField("DisplayHandle", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), IntPtr), F.Handle, 2, IntPtr.Zero)
            F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'L/GST-Exempt'").Fields("Code").Value), 0))
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
            F.ListMasters.LBI.ListBox1.Items.Add("Unit Soap")
            F.ListMasters.LBI.ListBox1.SelectedIndex = 0
            CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
            F.txtNumber.TextBox1.Text = "2"
            F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
            Pump()
            Assert.Equal(Tag("GrdTag_Unit"), F.KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' "P" on the Unit cell opens the unit list with it; Enter in the list comes as KeyDown, then its Chr(13).
            F.GetType().GetMethod("KpGridW1_RowColKeyPress", Flags).Invoke(F, {F.KpGridW1, New KeyPressEventArgs("P"c)})
            Pump()
            Dim Box As TextBox = F.ListPriceOn.TextBox1
            Box.GetType().GetMethod("OnKeyDown", Flags).Invoke(Box, {New KeyEventArgs(Keys.Enter)})
            Box.GetType().GetMethod("OnKeyPress", Flags).Invoke(Box, {New KeyPressEventArgs(ChrW(13))})
            Pump()
            Assert.Equal({"Pcs.", Tag("GrdTag_ListPriceAllUnit").ToString()}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_Unit")).Value), F.KpGridW1.Grid.CurrentCell.ColumnIndex.ToString()})
        End Using
    End Sub
End Class
