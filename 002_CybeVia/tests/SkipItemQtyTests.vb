Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series with Skip Item Quantity/Unit/Price and the sale type a new company offers first (I/GST-Exempt):
' Enter on a picked item goes to Net Amt, and the Net Amt typed there (500, Enter) is the line's amount in its working
' tran2 row.
Public Class SkipItemQtyTests
    <Fact>
    Public Sub NetAmtTypedAfterTheSkippedQty_IsKeptInTheLine()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Skip Soap", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The other tests' sales on this series run on its switches as they were.
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Dim Skip As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Skip.SkipItmQty = True
        GlobalConstant.C_Config.SaveSeriesPlain(258, Skip)
        Try
            Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
                FormKeys.Show(F)
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMasters.LBI.ListBox1.Items.Add("Skip Soap")
                F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                Assert.Equal(Tag("GrdTag_NetAmt"), F.KpGridW1.Grid.CurrentCell.ColumnIndex)
                F.txtNumber.TextBox1.Text = "500"
                F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                Assert.Equal(500.0, CDbl(Line.Fields("NetAmt").Value))
            End Using
        Finally
            GlobalConstant.C_Config.SaveSeriesPlain(258, Before)
        End Try
    End Sub
End Class
