' Tests the voucher form's pending-line loaders. Each test saves an order with SaveInvVoucher next
' to a hand-written VchItemRef row, then calls the form's private loader methods by reflection. It
' then reads back grid cells, or the Tran2 working rows kept under the form's FormID. While each
' form is shown, a 200 ms timer closes any modal form that opens. Grid column indices come from
' the form's private GrdTag fields. The form's vchData value is read, changed and set back before
' a loader runs, so the loader sees the adjusted RectypeAdjustID.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale that loads a pending order line item-wise (and consolidated) shows the line's rate per unit at the item price
' decimals: with quantities kept without decimals and prices with two, a price of 12.50 stays 12.50 and the line's
' amount for 2 stays 25.
Public Class PendingConsumedLoadTests
    ''' <summary>
    ''' Runs once per loader name; the name is both the private method invoked below and part of the
    ''' order's number.
    ''' </summary>
    <Theory>
    <InlineData("LoadPendingVchData_2febItemwise")>
    <InlineData("LoadPendingVchData_2feb_Consolidate")>
    Public Sub PendingLineLoaded_KeepsItsPriceDecimals(Loader As String)
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PCL Bolt", .MCName = 201}, Nothing, Nothing)
        ' SetItemMaster is not used for the code here; the new item's code is read back from
        ' Master1 by its name.
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'PCL Bolt'").Fields("Code").Value)
        ' Loader.Length keeps the two cases apart: the item-wise loader's name has 31 characters
        ' and the consolidated one 35, giving order numbers PCL31 and PCL35.
        Dim Order As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 9), .Vchno = "PCL" & Loader.Length, .MatCent = 201, .SalePurType = 1183}
        ' An upper bound of 1 makes two lines, of which only the first is filled.
        Order.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Order.GridInfo(0)
            .ItemCode = Item : .SrNo = 1 : .MainQty = 2 : .MatCentCode = 201 : .MainUnit = 1149 : .PerUnitSelection = 1149 : .GrdTag_Unit = 1149
            ' A price of 12.5 for a quantity of 2 gives the amount of 25 that the assertion
            ' expects back on the loaded line.
            .ListPriceMU = 12.5 : .NetPriceMU = 12.5 : .NetPriceAllUnit = 12.5 : .ListPriceAllUnit = 12.5 : .AmtBeforeTax = 25 : .NetAmt = 25
        End With
        ' The reference row uses the same FormID, PCLSO, that SaveInvVoucher is given below, with
        ' refcode 0 and the line's quantity of 2.
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('PCLSO', 1, 1, ?, 1, 0, 2)", 2, Item)
        Call New InventryVoucherUDT().SaveInvVoucher(Order, 12, Nothing, 0, "PCLSO", Date.MinValue, False, False)
        ' The loaders are handed the largest refcode found in VchItemRef once the order is saved.
        Dim RefCode As String = CStr(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields("rc").Value)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The two global decimal settings are kept here so the Finally block can restore them for
        ' later tests.
        Dim Decimals As Double() = {GlobalConstant.ConfInventoryVij.QtyDecimal, GlobalConstant.ConfInventoryVij.ItemPriceDecimal}
        ' Quantities without decimals and prices with two are the case the class comment
        ' describes.
        GlobalConstant.ConfInventoryVij.QtyDecimal = 0 : GlobalConstant.ConfInventoryVij.ItemPriceDecimal = 2
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
        Using T As New Timer With {.Interval = 200}
            ' The WinForms timer ticks on the UI thread, and it ticks even inside a modal dialog's
            ' message loop. So any dialog the form raises while loading is closed instead of
            ' blocking the test.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' Tag turns a private GrdTag field name into the Integer column index it holds.
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                ' RectypeAdjustID is set on the copy, then written back to the form's field before
                ' the loader is invoked.
                Vch.RectypeAdjustID = 3
                VchField.SetValue(F, Vch)
                ' The loader takes the refcode string as its only argument.
                F.GetType().GetMethod(Loader, Flags).Invoke(F, {RefCode})
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                ' Both the rate per unit and the net amount are checked together, as 12.5 and 25.
                Assert.Equal({12.5, 25.0}, {CDbl(Row.Cells(Tag("GrdTag_RatePerUnit")).Value), CDbl(Row.Cells(Tag("GrdTag_NetAmt")).Value)})
            Finally
                F.Close() : F.Dispose()
                ' Restores the decimal settings whether the assertion passed or not.
                GlobalConstant.ConfInventoryVij.QtyDecimal = Decimals(0) : GlobalConstant.ConfInventoryVij.ItemPriceDecimal = Decimals(1)
            End Try
        End Using
    End Sub

    ' A sale that loads a pending line Against Packing, with the item's tax category set to change its tax (18% IGST,
    ' 9% CGST and 9% SGST), puts CGST and SGST at 9% each on the line, not at 18% each; so does the twin voucher form.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub AgainstPackingLineLoaded_TakesTheCategorysCGSTAndSGSTRates(Twin As Boolean)
        TestCompany.Open()
        ' TaxChange is set so the loaded line takes its rates from this category: 18 IGST and 9
        ' each for CGST and SGST.
        MasterConfig.SetTaxCategoryMaster(New MasterConfig.udtMasterTaxCategory With {.Name = "PCL GST 18", .TaxIGST = "18", .TaxCGST = "9", .TaxSGST = "9", .TaxChange = True})
        ' MasterType 25 limits the lookup to tax category masters.
        Dim Category As Long = CLng(TestCompany.Rows("Select Code from Master1 where MasterType = 25 and Name = 'PCL GST 18'").Fields("Code").Value)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PCL Box", .MCName = 201, .TaxCategory = Category}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'PCL Box'").Fields("Code").Value)
        ' Twin.ToString() gives the numbers PCLPFalse and PCLPTrue, so the two cases save separate
        ' orders.
        Dim Order As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 9), .Vchno = "PCLP" & Twin.ToString(), .MatCent = 201, .SalePurType = 1183}
        Order.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Order.GridInfo(0)
            .ItemCode = Item : .SrNo = 1 : .MainQty = 2 : .MatCentCode = 201 : .MainUnit = 1149 : .PerUnitSelection = 1149 : .GrdTag_Unit = 1149
            ' 2 units at 50 give the 100 stored as the amount before tax and the net amount.
            .ListPriceMU = 50 : .NetPriceMU = 50 : .NetPriceAllUnit = 50 : .ListPriceAllUnit = 50 : .AmtBeforeTax = 100 : .NetAmt = 100
        End With
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('PCLPK', 1, 1, ?, 1, 0, 2)", 2, Item)
        Call New InventryVoucherUDT().SaveInvVoucher(Order, 12, Nothing, 0, "PCLPK", Date.MinValue, False, False)
        Dim RefCode As String = CStr(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields("rc").Value)
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The form and its controls are held as base types, so the steps below run unchanged for
        ' either voucher form.
        Dim F As Form, Grid As DataGridView, Types As ListBox
        If Twin Then
            Dim R As New CybeVia.frmInventryVch_ReStr With {.InventryVchtype = 9, .tmpSeriescode = 258}
            F = R : Grid = R.KpGridW1.Grid : Types = R.txtType2.ListBox1
        Else
            Dim V As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            F = V : Grid = V.KpGridW1.Grid : Types = V.txtType2.ListBox1
        End If
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                ' The order's date is copied into the voucher together with RectypeAdjustID 55.
                Vch.RectypeAdjustID = 55 : Vch.VchDate = Order.VchDate
                VchField.SetValue(F, Vch)
                ' The "Against Packing" entry is added to the type list and selected, so the form
                ' loads in that mode.
                Types.Items.Add("Against Packing")
                Types.SelectedIndex = Types.Items.Count - 1
                ' Both forms go through the item-wise loader; only the form type varies between
                ' the cases.
                F.GetType().GetMethod("LoadPendingVchData_2febItemwise", Flags).Invoke(F, {RefCode})
                Dim Row As DataGridViewRow = Grid.Rows(0)
                ' The expected 9 and 9 are the category's CGST and SGST, not its 18 IGST.
                Assert.Equal({9.0, 9.0}, {CDbl(Row.Cells(Tag("GrdTag_CGSTPer")).Value), CDbl(Row.Cells(Tag("GrdTag_SGSTPer")).Value)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A stock journal against a work order that loads a pending line as a consumed line writes its unit and material centre to that consumed
    ' line's working row (SrNo 1000), and leaves the produced line's working row (SrNo 0) as it was.
    <Fact>
    Public Sub ConsumedLineLoaded_WritesItsOwnWorkingRow()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PCL Clay", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'PCL Clay'").Fields("Code").Value)
        Dim Order As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 9), .Vchno = "PCLC", .MatCent = 201, .SalePurType = 1183}
        Order.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Order.GridInfo(0)
            .ItemCode = Item : .SrNo = 1 : .MainQty = 2 : .MatCentCode = 201 : .MainUnit = 1149 : .PerUnitSelection = 1149 : .GrdTag_Unit = 1149
            .ListPriceMU = 20 : .NetPriceMU = 20 : .NetPriceAllUnit = 20 : .AmtBeforeTax = 40 : .NetAmt = 40
        End With
        ' Unlike the other tests, this reference row also carries MCCode 201.
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, MCCode, method, refcode, MainQty) values ('PCLCO', 1, 1, ?, 201, 1, 0, 2)", 2, Item)
        Call New InventryVoucherUDT().SaveInvVoucher(Order, 12, Nothing, 0, "PCLCO", Date.MinValue, False, False)
        Dim RefCode As String = CStr(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields("rc").Value)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Type 8 with the series named Main, looked up by its name for that type.
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                ' The produced line's working row is replaced by one with MainUnit 0 and
                ' MatCentCode 7. Any write to it by the loader would change these values.
                GlobalConstant.KP_Query("Delete from Tran2 where FormID = ? and SrNo = 0", 2, FormID)
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainUnit, MatCentCode) values (?, 0, 0, 7)", 2, FormID)
                ' The type text is set before the loader runs, so the form is against a work
                ' order.
                F.txtType2.TextBox1.Text = "Against Work Order"
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                Vch.RectypeAdjustID = 3
                VchField.SetValue(F, Vch)
                F.GetType().GetMethod("LoadPendingVchData_2feb_Consolidate_Workorder_Consumed", Flags).Invoke(F, {RefCode})
                ' Row reads a Tran2 working row of this form by its SrNo.
                Dim Row = Function(SrNo As Integer) GlobalConstant.KP_Query("Select MainUnit, MatCentCode from Tran2 where FormID = ? and SrNo = ?", 2, FormID, SrNo)
                ' Val over the value joined with "" turns a Null field into 0. The expected values
                ' are SrNo 0 untouched at 0 and 7, and SrNo 1000 at the line's unit 1149 and
                ' centre 201.
                Assert.Equal({0.0, 7.0, 1149.0, 201.0}, {Val(Row(0).Fields("MainUnit").Value & ""), Val(Row(0).Fields("MatCentCode").Value & ""), Val(Row(1000).Fields("MainUnit").Value & ""), Val(Row(1000).Fields("MatCentCode").Value & "")})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A stock transfer against a work order from Main Store to a yard shows its lines at Main Store, the location its
    ' working rows are moved to, with the yard as their target.
    <Fact>
    Public Sub StockTransferAgainstWorkOrder_ShowsItsLinesAtTheSourceLocation()
        TestCompany.Open()
        ' The yard is created only when no centre master (MasterType 11) has that name, so
        ' repeated runs reuse it.
        If TestCompany.Rows("Select Code from Master1 where MasterType = 11 and Name = 'PCL Yard'").EOF Then MasterConfig.SetMCMaster(New MasterConfig.udtMasterMC With {.Name = "PCL Yard", .PrintName = "PCL Yard", .AliasName = ""})
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = GlobalConstant.STOCK_TRANSFER}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                ' All working rows of the form are cleared, and a single empty SrNo 0 row is
                ' inserted for AgainstDataFilling to fill.
                GlobalConstant.KP_Query("Delete from Tran2 where FormID = ?", 2, FormID)
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo) values (?, 0)", 2, FormID)
                F.txtType2.TextBox1.Text = "Against Work Order"
                ' The source and target centres are set by name before the first grid row is given
                ' its item.
                F.txtMatCent.TextBox1.Text = "Main Store"
                F.txtMatCent2.TextBox1.Text = "PCL Yard"
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                Row.Cells(CInt(F.GetType().GetField("GrdTag_ItmName", Flags).GetValue(F))).Value = "PCL Clay"
                ' AgainstDataFilling is invoked with -1 as its only argument.
                F.GetType().GetMethod("AgainstDataFilling", Flags).Invoke(F, {-1})
                Dim Stored As ADODB.Recordset = GlobalConstant.KP_Query("Select MCName, MatCentCode from Tran2 where FormID = ? and SrNo = 0", 2, FormID)
                ' The grid cell, the stored centre name and the stored centre code are checked in
                ' one array: Main Store, Main Store and 201.
                Assert.Equal({"Main Store", "Main Store", "201"}, {CStr(Row.Cells(CInt(F.GetType().GetField("GrdTag_MC", Flags).GetValue(F))).Value), CStr(Stored.Fields("MCName").Value), CStr(Stored.Fields("MatCentCode").Value)})
            Finally
                ' Closing and disposing the form runs even when an assertion fails.
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
