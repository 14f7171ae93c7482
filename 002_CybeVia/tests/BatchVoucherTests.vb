Imports GALRAZO
Imports System.Windows.Forms
Imports Xunit

' Batches of a voucher line, as the batch screens leave them on the line (udtItemBatchRef of its bin, and the same
' numbers as its serials), kept by the program's voucher save and read back by the Batch Wise and Serial No. Wise Stock
' reports as the menu opens them.
Public Class BatchVoucherTests
    ' Saves a voucher of one line of Item with the given batches (number, quantity).
    Private Shared Sub Save(ByVal VchType As Integer, ByVal No As String, ByVal Item As Long, ByVal ParamArray Batches As Object())
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails
        Vch.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType)
        Vch.VchDate = New Date(2024, 4, 2) : Vch.Vchno = No.PadLeft(20, " "c) : Vch.Party = 1083 : Vch.MatCent = 201
        Dim Qty As Double = 0
        Dim Bin As New InventryVoucherUDT.udtVchItemMCBin With {.MCCode = 201, .udtItemBatchRef = New InventryVoucherUDT.udtItemBatch(Batches.Length \ 2) {}, .udtItemSRNoRef = New InventryVoucherUDT.udtItemSRNo(Batches.Length \ 2) {}}
        For I As Integer = 0 To Batches.Length \ 2 - 1
            Bin.udtItemBatchRef(I) = New InventryVoucherUDT.udtItemBatch With {.BatchNo = Batches(2 * I), .MainQty = Batches(2 * I + 1), .ExpDated = New Date(2025, 12, 31), .Method = "New Batch"}
            Bin.udtItemSRNoRef(I) = New InventryVoucherUDT.udtItemSRNo With {.SerialNum = Batches(2 * I), .MainUnit = Batches(2 * I + 1)}
            Qty += Batches(2 * I + 1)
        Next
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = Item : .MatCentCode = 201 : .SrNo = 1 : .MainQty = Qty : .NetAmt = Qty * 10 : .udtVchItemMCBinRef = {Bin}
        End With
        Vch.VchAmount = Qty * 10
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "FB", Date.MinValue, False, False)
    End Sub

    <Fact>
    Public Sub PurchaseSaleAndOrderWithBatchesAndSerials_LeaveTheBatchAndSerialStock()
        GALRAZO.Tests.TestCompany.Open()
        Dim It As New NewMasterService.udtMasterItem With {.Name = "Batch Med", .MCName = 201, .BatchWise = True}
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Batch Med'").Fields("Code").Value)
        Save(2, "BP1", Item, "BT1", 12.0, "BT2", 8.0)
        Save(9, "BS1", Item, "BT1", 5.0)
        Save(12, "SO1", Item, "BT1", 2.0, "ORD1", 2.0)
        For Each Rep As String In {"ItemBatchNoStk", "ItemSerialNoStk"}
            Dim F As New CybeVia.frmReportLst With {.NewMasterType = Rep, .ReportFilters = New ArrayList From {"01-04-2024", "31-03-2025"}}
            F.Show()
            Dim Rows As List(Of String) = F.MastList.Items.Cast(Of ListViewItem)().Where(Function(r) r.Text = "Batch Med").Select(Function(r) r.SubItems(1).Text & " " & r.SubItems(r.SubItems.Count - 1).Text).ToList()
            F.Close() : F.Dispose()
            Assert.Equal({"BT1 7.00", "BT2 8.00"}, Rows)
        Next
    End Sub

    ' A purchase line of three units of a serial-numbered item: three serials typed, the last two the same, and the
    ' serial screen saved with the cursor back on the first row. The save names the repeated serial and keeps nothing.
    <Fact>
    Public Sub SerialScreen_RepeatedSerialBelowTheCursor_IsRefused()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Serial Phone", .MCName = 201, .SerialNoWise = True}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Serial Phone'").Fields("Code").Value)
        Dim Msgs As New List(Of String)
        Using F As New CybeVia.frmVchSerialNoDetails With {.FormID = "SNDUP", .ItemGridSrno = 1, .ItemCode = Item, .MCCode = 201, .BINCode = GlobalConstant.C_MS.MasterMC2BinDefCode(201), .VchType = 2, .Dated = New Date(2024, 4, 2), .PartyCode = 1083, .MainQty = 3, .ItemOpnValue = 3},
              T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgOk Then Msgs.Add(CType(Open, CybeVia.frmMsgOk).lblMsg.Text)
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            For I As Integer = 0 To 2
                F.KpGridW1.Grid.Rows(I).Cells(0).Value = {"SN-A1", "SN-B2", "SN-B2"}(I)
            Next
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            CybeVia.CompInfo.YesNoClick = 0
            GetType(CybeVia.frmVchSerialNoDetails).GetMethod("cmdSave_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
        Assert.Equal({"Duplicate Serial No : 3."}, Msgs)
        Assert.NotEqual(1, CInt(CybeVia.CompInfo.YesNoClick))
    End Sub

    ' A batch number picked on one item's purchase batch screen fills the row from that item's earlier batch of the
    ' number, not from another item's batch of the same number saved before it.
    <Fact>
    Public Sub PurchaseBatchScreen_PickedBatch_TakesThisItemsPrices()
        GALRAZO.Tests.TestCompany.Open()
        Dim Code As New List(Of Long)
        For Each N As String In {"Batch Syrup", "Batch Tonic"}
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = N, .MCName = 201, .BatchWise = True}, Nothing, Nothing)
            Code.Add(CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = '" & N & "'").Fields("Code").Value))
            GlobalConstant.KP_Query("Insert into BatchDetails (vchcode, Vchtype, BatchNo, MasterCode1, MasterCode2, ListPrice, Dated, ExpDated, MfgDated) values (0, 2, 'LOT-77', 201, ?, ?, ?, ?, ?)", 1,
                                    Code.Last(), If(N = "Batch Syrup", 50.0, 80.0), New Date(2024, 4, 2), New Date(2025, 12, 31), New Date(2024, 4, 1))
        Next
        Dim F As New CybeVia.frmItemPurchBatch With {.FormID = "PBLOT", .ItemGridSrno = 1, .ItemCode = Code(1), .MCCode = 201, .Dated = New Date(2024, 4, 2), .ManufDated = New Date(2024, 4, 2), .MainQty = 4}
        Try
            F.Show()
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            F.GetType().GetField("FirstTimeActive", Flags).SetValue(F, True)
            F.GetType().GetMethod("SetBatchInfo", Flags).Invoke(F, {0, "LOT-77"})
            Assert.Equal(80.0, Val(F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_ListPrice", Flags).GetValue(F))).Value & ""))
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' An amount typed on a purchase batch row whose main quantity is still zero leaves the row's price as it was
    ' instead of dividing by the zero quantity.
    <Fact>
    Public Sub PurchaseBatchScreen_AmountOnZeroQuantity_KeepsThePrice()
        GALRAZO.Tests.TestCompany.Open()
        Dim F As New CybeVia.frmItemPurchBatch With {.FormID = "PBZERO", .ItemGridSrno = 1, .MCCode = 201, .Dated = New Date(2024, 4, 2), .ManufDated = New Date(2024, 4, 2)}
        Try
            F.Show()
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
            R.Cells(Tag("GrdTag_MainQty")).Value = "0.00" : R.Cells(Tag("GrdTag_GrdPrice")).Value = "10.00" : R.Cells(Tag("GrdTag_GrdAmount")).Value = "250.00"
            F.GetType().GetMethod("GridCellEditCalculate", Flags).Invoke(F, {Tag("GrdTag_GrdAmount")})
            Assert.Equal({"10.00", "0.00"}, {CStr(R.Cells(Tag("GrdTag_GrdPrice")).Value), CStr(R.Cells(Tag("GrdTag_GrdAmount")).Value)})
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' An amount typed on a sale batch row whose price runs on the alternate quantity (the item's Sale Price Applied On
    ' 1) stays the amount typed: the price is backed out of the alternate quantity, not the main one.
    <Fact>
    Public Sub SaleBatchScreen_AmountOnAltPricedRow_StaysAsTyped()
        GALRAZO.Tests.TestCompany.Open()
        Dim F As New CybeVia.frmItemSalesBatch With {.FormID = "SBALT", .ItemGridSrno = 1, .MCCode = 201, .Dated = New Date(2024, 4, 2), .ManufDated = New Date(2024, 4, 2), .ListPriceAppliedOn = 1}
        Try
            F.Show()
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
            R.Cells(Tag("GrdTag_MainQty")).Value = "2.00" : R.Cells(Tag("GrdTag_AltQty")).Value = "24.00"
            R.Cells(Tag("GrdTag_GrdPrice")).Value = "5.00" : R.Cells(Tag("GrdTag_GrdAmount")).Value = "240.00"
            F.GetType().GetMethod("GridCellEditCalculate", Flags).Invoke(F, {Tag("GrdTag_GrdAmount")})
            Assert.Equal({"10.00", "240.00"}, {CStr(R.Cells(Tag("GrdTag_GrdPrice")).Value), CStr(R.Cells(Tag("GrdTag_GrdAmount")).Value)})
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' A grid font size saved as 0 (Column Configuration saved with its size box empty) leaves the sale batch screen
    ' its 9-point font, and the screen opens.
    <Fact>
    Public Sub SaleBatchScreen_SavedFontSizeZero_KeepsNinePoint()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Update ColumnConfig Set Width = 0 Where Type = 'Batch_Out' And TagName = 'Grid_Font_Size'")
        Dim F As New CybeVia.frmItemSalesBatch With {.FormID = "SBFONT", .ItemGridSrno = 1, .MCCode = 201, .Dated = New Date(2024, 4, 2), .ManufDated = New Date(2024, 4, 2)}
        Try
            F.Show()
            Assert.Equal(9.0F, F.KpGridW1.Grid.Font.Size)
            Assert.True(F.lblAmount.Visible)
        Finally
            F.Close() : F.Dispose()
            GALRAZO.Tests.TestCompany.Exec("Update ColumnConfig Set Width = 9 Where Type = 'Batch_Out' And TagName = 'Grid_Font_Size'")
        End Try
    End Sub

    ' A manufacture date cleared in the sale batch screen's date editor and left with Enter keeps the row's expiry
    ' date, and the screen goes on (the expiry is worked out only from a date).
    <Fact>
    Public Sub SaleBatchScreen_ClearedManufactureDate_KeepsTheExpiry()
        GALRAZO.Tests.TestCompany.Open()
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = True : GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainExpDate = True
        Dim F As New CybeVia.frmItemSalesBatch With {.FormID = "SBMFG", .ItemGridSrno = 1, .MCCode = 201, .Dated = New Date(2024, 4, 2), .ManufDated = New Date(2024, 4, 2)}
        Try
            F.Show()
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
            R.Cells(Tag("GrdTag_ExpDate")).Value = "31-12-2025"
            F.KpGridW1.Grid.CurrentCell = R.Cells(Tag("GrdTag_ManufDate"))
            F.txtDate.TextBox1.Text = ""
            F.GetType().GetMethod("txtDate_Text_KeyDown", Flags).Invoke(F, {F.txtDate, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("31-12-2025", CStr(R.Cells(Tag("GrdTag_ExpDate")).Value))
        Finally
            F.Close() : F.Dispose()
            GlobalConstant.ConfInventoryVij = Conf
        End Try
    End Sub
End Class
