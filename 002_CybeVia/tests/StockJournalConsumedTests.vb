' Drives the Stock Journal voucher form (voucher type 8) through its private handlers by
' reflection on the shared test company, then checks what those handlers wrote to the working
' tables under the form's FormID. Each test seeds masters and builds frmInventryVch on the Main
' series for type 8. It then places a grid's current cell on a column whose index is read from the
' form's GrdTag_ fields, fills the matching entry control and invokes the handler that a keystroke
' would raise. A Timer closes every modal form on each tick, so windows the handlers open do not
' hold the test. Series config, the seeded serial and the bin masters are restored or removed in
' Finally blocks.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Stock Journal > Add: a consumed line whose price comes from its item (420) gets its amount from the quantity typed
' (Enter on Qty); its working row holds that amount before tax, as Enter on Net Amt leaves it, so the line saves it.
Public Class StockJournalConsumedTests
    <Fact>
    Public Sub QtyTypedOnAPricedConsumedLine_KeepsItsAmountInItsWorkingRow()
        TestCompany.Open()
        ' Both prices are 420, so a quantity of 1 gives the 420 that the assertion expects for net
        ' amount and amount before tax.
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Kettle", .MCName = 201, .MainSalePrice = "420", .MainPurPrice = 420}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        ' A Windows Forms Timer ticks through the message loop, which a modal window keeps
        ' pumping, so any dialog a handler opens is closed within about 200 ms instead of waiting
        ' for a user.
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' Column indexes are private Integer fields of the form named GrdTag_...; Tag
                ' reads one by name so the test follows the form's own column layout.
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Jrnl Kettle"
                ' The handler takes no arguments, so the item name is put in the list's text box
                ' and the current cell on row 0's item column before it is invoked.
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_Qty"))
                F.txtNumberConsumed.TextBox1.Text = "1"
                ' Enter on Qty is raised by invoking the key-down handler with the entry control
                ' as sender; 1 x 420 gives the expected 420.
                F.GetType().GetMethod("txtNumberConsumed_Text_KeyDown", Flags).Invoke(F, {F.txtNumberConsumed, New KeyEventArgs(Keys.Enter)})
                ' The consumed line's working row is read at SrNo 1000 under this form's FormID;
                ' AmtBeforeTax must equal NetAmt, as Enter on Net Amt leaves it.
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt, AmtBeforeTax from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 1000", 2)
                Assert.Equal({420.0, 420.0}, {CDbl(Line.Fields("NetAmt").Value), CDbl(Line.Fields("AmtBeforeTax").Value)})
            Finally
                ' Closing and disposing in Finally leaves no open form behind when an assertion
                ' fails.
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' Stock Journal > Add on a series with Item-wise Discount (discount columns hidden): Enter on the list price of a
    ' consumed line holding the Default Discount structure opens the discount window; the structure it leaves goes to
    ' that consumed line's working row, and the produced line in the same grid row keeps its own.
    <Fact>
    Public Sub ConsumedLinesDiscountStructure_LeavesTheProducedLineOfItsRow()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Bowl", .MCName = 201, .MainSalePrice = "60", .MainPurPrice = 60}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Clay", .MCName = 201, .MainSalePrice = "20", .MainPurPrice = 20}, Nothing, Nothing)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)
        ' Before keeps the series config as loaded, so Finally can write it back after Disc, with
        ' item-wise discount on, has been saved.
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Series, "")
        Dim Disc As ConfigurationInfo.udtVoucherSeriesConfig = Before
        Disc.ItmDiscount = True
        ' The discount master is the code of the 'Default Discount' structure (MasterType 30); the
        ' consumed row's structure cell is set to it later.
        Disc.ItmDiscMaster = CDbl(TestCompany.Rows("Select Code From Master1 Where MasterType = 30 And Name = 'Default Discount'").Fields("Code").Value)
        GlobalConstant.C_Config.SaveSeriesPlain(Series, Disc)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = Series}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                ' STypes is replaced with the I/GST-Exempt sale type before any line is entered,
                ' so both grids work under that type.
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMasters.LBI.ListBox1.Items.Add("Jrnl Bowl")
                F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                ' The Enter handler returns a Task; Wait holds the test until the produced item is
                ' placed in row 0 of KpGridW1, before its working row is read.
                CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                ' Produced queries again on each call, so Own is the produced row's structure
                ' before the consumed line is touched, and the later call gives the value after.
                Dim Produced = Function() GlobalConstant.KP_Query("Select ItemDisStrature from Tran2 where FormID = '" & FormID & "' and SrNo = 0", 2).Fields("ItemDisStrature").Value
                Dim Own As Object = Produced()
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Jrnl Clay"
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                Dim Row As DataGridViewRow = F.KpGridConsumed.Grid.Rows(0)
                ' Quantity 2 is written straight into both quantity cells rather than entered
                ' through the number box.
                Row.Cells(Tag("GrdTag_Qty")).Value = 2 : Row.Cells(Tag("GrdTag_MainQty")).Value = 2
                ' All five discount columns are hidden, as on a series with item-wise discount.
                For Each D As String In {"GrdTag_Discount1", "GrdTag_Discount2", "GrdTag_Discount3", "GrdTag_Discount4", "GrdTag_Discount5"}
                    F.KpGridConsumed.Grid.Columns(Tag(D)).Visible = False
                Next
                ' With this structure in the cell, Enter on the list price opens the discount
                ' window, which the Timer closes.
                Row.Cells(Tag("GrdTag_DisStructure")).Value = Disc.ItmDiscMaster
                F.KpGridConsumed.Grid.CurrentCell = Row.Cells(Tag("GrdTag_ListPriceMU"))
                F.txtNumberConsumed.TextBox1.Text = "20"
                F.GetType().GetMethod("txtNumberConsumed_Text_KeyDown", Flags).Invoke(F, {F.txtNumberConsumed, New KeyEventArgs(Keys.Enter)})
                ' The produced line's structure must be what it was before the consumed line's
                ' discount was set.
                Assert.Equal(CDbl(Own), CDbl(Produced()))
            Finally
                F.Close() : F.Dispose()
                ' The series config is restored even on failure, since the other tests open the
                ' same Main series.
                GlobalConstant.C_Config.SaveSeriesPlain(Series, Before)
            End Try
        End Using
    End Sub

    ' Stock Journal > Add: a serial scanned onto the second consumed line while the item grid stays on its first line is
    ' recorded under that consumed line's key (1000 + its line number: 1002) with the serial's own item and bin.
    <Fact>
    Public Sub SerialScannedOnAConsumedLine_IsRecordedUnderThatLine()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Drill", .MCName = 201, .MainSalePrice = "50", .MainPurPrice = 50}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'Jrnl Drill'").Fields("Code").Value)
        ' Any leftover JDS-1 row is deleted first, so the insert leaves one serial with that
        ' number.
        GlobalConstant.KP_Query("Delete from ItemSerialNumer where SerialNo = 'JDS-1'", 1)
        ' The serial is stocked for this item in bin 77; the assertion expects 77 back as the
        ' voucher row's bin.
        GlobalConstant.KP_Query("Insert into ItemSerialNumer (vchcode, ItemCode, MCCode, BinCode, SerialNo, MainQty, AltQty, SubQty, MRP, SalePrice1, SalePrice2, SalePrice3, V1, V2, V3, V4, V5) values (0, ?, 201, 77, 'JDS-1', 1, 1, 1, 60, 50, 50, 50, 0, 0, 0, 0, 0)", 1, Item)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                ' The item grid stays on its first line while the consumed grid moves to row 1,
                ' the second line, so the key must come from the consumed row: 1000 + 2 = 1002.
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(1).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Jrnl Drill"
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                F.GetType().GetMethod("BarcodeSrno_setting_Consumed", Flags).Invoke(F, {"JDS-1", 1, 0, Item})
                ' Only the first serial row of this FormID is read, which is the one the scan just
                ' recorded.
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select VchItemSN, ItemCode, bincode from VchItemSerialNumer where FormID = ?", 2, FormID)
                Assert.Equal({1002.0, CDbl(Item), 77.0}, {CDbl(Rs.Fields("VchItemSN").Value), CDbl(Rs.Fields("ItemCode").Value), CDbl(Rs.Fields("bincode").Value)})
            Finally
                F.Close() : F.Dispose()
                GlobalConstant.KP_Query("Delete from ItemSerialNumer where SerialNo = 'JDS-1'", 1)
            End Try
        End Using
    End Sub
    ' Stock Journal > Add with a second store (Jrnl Yard) shown, consumed lines filled from a bill of material: each
    ' line's bin row takes its stock from Jrnl Yard's bin into Main Store's bin.
    <Fact>
    Public Sub ConsumedLinesFromABom_WithASecondStore_GoIntoTheMaterialCentresBin()
        TestCompany.Open()
        ' Jrnl Yard is created as a material centre (MasterType 11) only when absent, so reruns
        ' reuse it.
        If TestCompany.Rows("Select Code from Master1 where MasterType = 11 and Name = 'Jrnl Yard'").EOF Then MasterConfig.SetMCMaster(New MasterConfig.udtMasterMC With {.Name = "Jrnl Yard", .PrintName = "Jrnl Yard", .AliasName = ""})
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Pot", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Sand", .MCName = 201}, Nothing, Nothing)
        Dim Code = Function(N As String) CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & N & "'").Fields("Code").Value)
        Dim Yard As Long = Code("Jrnl Yard")
        ' Each bin's ParentGrp is its store: 990711 under Main Store (201), 990712 under Jrnl
        ' Yard's code.
        For Each B In {({"990711", "Main Store", "201"}), ({"990712", "Jrnl Yard", CStr(Yard)})}   ' each store's own bin
            TestCompany.Exec("Insert into Master1 (Code, MasterType, Name, ParentGrp) values (" & B(0) & ", " & GlobalConstant.ConstMasterBin & ", '" & B(1) & "', " & B(2) & ")")
        Next
        ' One Jrnl Pot is made from 2 Jrnl Sand.
        MasterConfig.SetBomMaster(New MasterConfig.udtMasterBOM With {.Name = "Jrnl Pot BOM", .ItemProduce = Code("Jrnl Pot"), .Qty = "1", .udtMasterBOMRawConsumedDetails = {New MasterConfig.udtMasterBOMRawConsumedDetailsRow With {.MasterCode = Code("Jrnl Sand"), .Qty = 2, .Type = 1, .ParamYesNo = "False"}, New MasterConfig.udtMasterBOMRawConsumedDetailsRow}})
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' The second store box is made visible and given Jrnl Yard by name, as typing it
                ' would.
                F.txtMatCent2.Visible = True : F.txtMatCent2.TextBox1.Text = "Jrnl Yard"
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                ' The header is read, changed and written back with SetValue, so the form's
                ' vchData carries material centre 201, the store that bin 990711 sits under.
                Vch.MatCent = 201 : VchField.SetValue(F, Vch)
                ' The BOM is applied to the consumed grid by name; the line it fills is read back
                ' at GridSrNo 1001.
                F.GetType().GetMethod("F4BomSetting_consumed", Flags).Invoke(F, {"Jrnl Pot BOM", 0, 1.0})
                Dim Bin As ADODB.Recordset = GlobalConstant.KP_Query("Select MasterCode1, MasterCode2, TargetBin from VchBinItem where FormID = ? and GridSrNo = 1001", 2, CStr(F.GetType().GetField("FormID", Flags).GetValue(F)))
                ' Expected: store Jrnl Yard and its bin 990712 as the source, Main Store's bin
                ' 990711 as TargetBin.
                Assert.Equal({CDbl(Yard), 990712.0, 990711.0}, {CDbl(Bin.Fields(0).Value), CDbl(Bin.Fields(1).Value), CDbl(Bin.Fields(2).Value)})
            Finally
                F.Close() : F.Dispose()
                ' The fixed bin codes are deleted so that the next run's insert of the same codes
                ' can succeed.
                TestCompany.Exec("Delete from Master1 where Code in (990711, 990712)")
            End Try
        End Using
    End Sub
End Class
