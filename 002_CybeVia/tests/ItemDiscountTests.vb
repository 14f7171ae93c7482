Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a series with Item-wise Discount on the company's Default Discount structure: a line of 10 at 100 with
' 10 typed in Discount1 (Enter) is worth 900 in its working tran2 row.
Public Class ItemDiscountTests
    <Fact>
    Public Sub Discount1TypedInALine_LowersItsNetAmt()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Disc Soap", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Dim Disc As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Disc.ItmDiscount = True
        Disc.ItmDiscMaster = CDbl(TestCompany.Rows("Select Code From Master1 Where MasterType = 30 And Name = 'Default Discount'").Fields("Code").Value)
        GlobalConstant.C_Config.SaveSeriesPlain(258, Disc)
        Try
            Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_ItmName"))
                F.ListMasters.LBI.ListBox1.Items.Add("Disc Soap")
                F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                Row.Cells(Tag("GrdTag_Qty")).Value = 10 : Row.Cells(Tag("GrdTag_MainQty")).Value = 10
                Dim Enter = Sub(Col As String, Typed As String)
                                F.KpGridW1.Grid.Columns(Tag(Col)).Visible = True
                                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag(Col))
                                F.txtNumber.TextBox1.Text = Typed
                                F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
                            End Sub
                Enter("GrdTag_ListPriceAllUnit", "100")
                Enter("GrdTag_Discount1", "10")
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                Assert.Equal(900.0, CDbl(Line.Fields("NetAmt").Value))
            End Using
        Finally
            GlobalConstant.C_Config.SaveSeriesPlain(258, Before)
        End Try
    End Sub

    ' Sales > Modify of a sale whose line of 10 at 50 has Discount1 10 (50 off, 450) on a series with Item-wise
    ' Discount: the line shows its discount and keeps it, with its amount, in its working row, which the save reads.
    <Fact>
    Public Sub SaleOpenedForModifying_KeepsItsLinesDiscount()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Disc Cup", .MCName = 201}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Dim Disc As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Disc.ItmDiscount = True
        Disc.ItmDiscMaster = CDbl(TestCompany.Rows("Select Code From Master1 Where MasterType = 30 And Name = 'Default Discount'").Fields("Code").Value)
        GlobalConstant.C_Config.SaveSeriesPlain(258, Disc)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 11), .Vchno = "DSC1", .Party = 1083, .MatCent = 201, .SalePurType = "1183"}
        Vch.GridInfo = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = GlobalConstant.C_MS.MasterName2Code("Disc Cup", 6, 0), .MatCentCode = 201, .MainQty = 10, .ListPriceMU = 50, .ListPriceAllUnit = 50,
            .Discount1 = 10, .DisAmt1 = 50, .TotalDiscount = 50, .ItemDisStrature = CLng(Disc.ItmDiscMaster), .NetPriceAllUnit = 45, .AmtBeforeTax = 450, .NetAmt = 450}}
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "DSCSA", Date.MinValue, False, False)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258, .ModVchCode = VchCode}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Assert.Equal(10, CDbl(F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_Discount1", Flags).GetValue(F))).Value))
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select Discount1, DisAmt1, NetAmt from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 0", 2)
                Assert.Equal({10, 50, 450}, {"Discount1", "DisAmt1", "NetAmt"}.Select(Function(C) CDbl(Line.Fields(C).Value)))
            Finally
                F.Close() : F.Dispose()
                GlobalConstant.C_Config.SaveSeriesPlain(258, Before)
            End Try
        End Using
    End Sub
End Class
