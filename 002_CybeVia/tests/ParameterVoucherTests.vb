' Tests of parameter rows on vouchers: stock, working rows, saves, lists, barcodes, batches, lots
' and pictures. Each test opens the shared test company, then saves masters and vouchers through
' the program's own services or writes stock and working rows straight into the tables, and drives
' the forms by reflection on their private handlers. Config changes and ParameterConfig rows for
' item group -1 are undone in Finally blocks, so later tests start from the stored setup. Tests
' that can raise modal dialogs run a 200 ms timer that closes them, or else the call would wait on
' the dialog.
Imports GALRAZO
Imports System.Windows.Forms
Imports Xunit

' Parameters of a voucher line, as the form gathers them from its working table (udtItmParameterRef of the line's bin),
' kept by the program's voucher save and read back by the Parameterized Stock report as the menu opens it.
Public Class ParameterVoucherTests
    ' Saves a voucher of one line of Item with the given parameter rows (size, colour, quantity).
    Private Shared Sub Save(ByVal VchType As Integer, ByVal No As String, ByVal Item As Long, ByVal ParamArray Rows As Object())
        ' Builds a one-line voucher whose single bin holds one parameter row per triple in Rows.
        ' Rows is flat, taken three values at a time (first parameter, second parameter,
        ' quantity), so its length should be a multiple of 3; integer division drops any trailing
        ' one or two values.
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails
        Vch.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType)
        ' The number is padded on the left with spaces to 20 characters, so "PP1" is saved as 17
        ' spaces then PP1.
        Vch.VchDate = New Date(2024, 4, 2) : Vch.Vchno = No.PadLeft(20, " "c) : Vch.Party = 1083 : Vch.MatCent = 201
        Dim Qty As Double = 0
        ' The parameter array is sized from the triple count before the loop fills it.
        Dim Bin As New InventryVoucherUDT.udtVchItemMCBin With {.MCCode = 201, .udtItmParameterRef = New InventryVoucherUDT.udtItmParameter(Rows.Length \ 3) {}}
        For I As Integer = 0 To Rows.Length \ 3 - 1
            ' Every row is priced at 10, the same price the line amount below is worked from, so
            ' line and rows agree.
            Bin.udtItmParameterRef(I) = New InventryVoucherUDT.udtItmParameter With {.Para1 = Rows(3 * I), .Para2 = Rows(3 * I + 1), .MainQty = Rows(3 * I + 2), .MainPrice = 10}
            ' The line's quantity is the sum of its rows, e.g. triples (M, Blue, 6) and (L, Blue,
            ' 4) give Qty 10.
            Qty += Rows(3 * I + 2)
        Next
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            ' The bin holding the parameter rows is hung on the first line; with Qty 10 the line
            ' amount is 10 × 10 = 100.
            .ItemCode = Item : .MatCentCode = 201 : .SrNo = 1 : .MainQty = Qty : .NetAmt = Qty * 10 : .udtVchItemMCBinRef = {Bin}
        End With
        ' With a single line, the voucher amount equals that line's amount.
        Vch.VchAmount = Qty * 10
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "FP", Date.MinValue, False, False)
    End Sub

    ''' <summary>
    ''' Purchase M/Blue 6 and L/Blue 4, then sell M/Blue 2: the report must show L at 4 and M at 6 −
    ''' 2 = 4.
    ''' </summary>
    <Fact>
    Public Sub PurchaseAndSaleWithParameters_LeaveTheParameterStock()
        GALRAZO.Tests.TestCompany.Open()
        Dim It As New NewMasterService.udtMasterItem With {.Name = "Para Shirt", .MCName = 201, .ParameterDet = True}
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Shirt'").Fields("Code").Value)
        ' Voucher type 2 is saved first and type 9 second, so the sale is taken from stock the
        ' purchase already holds.
        Save(2, "PP1", Item, "M", "Blue", 6.0, "L", "Blue", 4.0)
        Save(9, "PS1", Item, "M", "Blue", 2.0)
        ' The report is opened as the menu opens it, with a from-to range given as day-first
        ' strings that cover the voucher date.
        Dim F As New CybeVia.frmReportLst With {.NewMasterType = "ClBalanceOnly", .ReportFilters = New ArrayList From {"01-04-2024", "31-03-2025"}}
        F.Show()
        ' Only the item's rows are kept, each as sub-item 1 and sub-item 6 joined by a space; the
        ' expected text shows these are the first parameter and the balance, listed L before M.
        Dim Rows As List(Of String) = F.MastList.Items.Cast(Of ListViewItem)().Where(Function(r) r.Text = "Para Shirt").Select(Function(r) r.SubItems(1).Text & " " & r.SubItems(6).Text).ToList()
        ' The list is read before closing, since its items go with the form.
        F.Close() : F.Dispose()
        Assert.Equal({"L 4.00", "M 4.00"}, Rows)
    End Sub

    <Fact>
    Public Sub ParameterRowLeftBlank_KeepsNoParameterRow()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Cap", .MCName = 201, .ParameterDet = True}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Cap'").Fields("Code").Value)
        ' Three triples: one with both parameters blank (qty 3), one with the marker-like first
        ' parameter (qty 1), and S/Blue (qty 2); the line's quantity is 6.
        Save(2, "PP2", Item, "", "", 3.0, "@#@#@#0", "Blue", 1.0, "S", "Blue", 2.0)
        Dim Rs = GALRAZO.Tests.TestCompany.Rows("Select Para1, MainQty from ItemParameterDetails where ItemCode = " & Item)
        ' The first row read back must be the S row with its quantity 2.
        Assert.Equal({"S", "2"}, {CStr(Rs.Fields("Para1").Value), CStr(Rs.Fields("MainQty").Value)})
        ' Moving once more must reach the end, so S is the only parameter row saved for the item.
        Rs.MoveNext() : Assert.True(Rs.EOF)
    End Sub

    ' A sale's line of a parameter-wise item without parameter rows in the form (its Size left blank) is stopped by the
    ' checks the save runs (CheckWarning_BeforeSave), with EnforceFullQty on by the program's "Parameter's Qty. Missing.".
    <Fact>
    Public Sub SaleLineWithoutParameterRows_IsStoppedByTheSavesCheck()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Tee", .MCName = 201, .ParameterDet = True}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Tee'").Fields("Code").Value)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' FormID is set before the working row is written, so the check reads the row inserted
        ' below under the same ID.
        F.GetType().GetField("FormID", Flags).SetValue(F, "PVT1")
        ' The header has one line of the item with quantity 6 and nothing in its bin, as a line
        ' left without parameter rows.
        F.GetType().GetField("vchData", Flags).SetValue(F, New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 2),
            .GridInfo = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = Item, .MatCentCode = 201, .MainQty = 6}}})
        ' The working row Enter on the line's Size cell left blank writes (first parameter empty): the save keeps none such.
        GlobalConstant.KP_Query("Insert into VchItemParameterDetails (FormID, ItemCode, ItemSrno, Srno, Para1, MainQty, AltQty, SubQty) values (?,?,?,?,?,?,0,0)", 2, "PVT1", Item, 1, 1, "", 6)
        ' The global inventory config is kept and restored in Finally, since both switches set
        ' below are global.
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        ' Both switches are needed: parameter details on for the check to look at the rows, and
        ' EnforceFullQty for the missing quantity to stop the save.
        GlobalConstant.ConfInventoryVij.ParameterDetails = True : GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty = True
        Dim Msg As String = "", Saves As Boolean
        ' A modal dialog runs its own message loop, so this forms timer still ticks while the
        ' check is blocked on its message box.
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   ' The modal forms are copied to a list first, because closing a
                                   ' form changes Application.OpenForms during the loop.
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                       ' Only the OK message's text is kept; if more than one is
                                       ' shown, the last one read is the one asserted.
                                       If TypeOf Open Is CybeVia.frmMsgOk Then Msg = CType(Open, CybeVia.frmMsgOk).lblMsg.Text
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                ' The check returns whether the save may go on; it is called straight, without the
                ' save that would follow it.
                Saves = CBool(F.GetType().GetMethod("CheckWarning_BeforeSave", Flags).Invoke(F, Nothing))
            Finally
                GlobalConstant.ConfInventoryVij = Conf : F.Dispose()
            End Try
        End Using
        Assert.False(Saves)
        Assert.Equal("Parameter's Qty. Missing.", Msg)
    End Sub

    ' Typing again on the Colour cell of a sale's line picked M/Blue from the parameter stock list lists that combination:
    ' the list leaves out the other rows' combinations only, so it does not open empty.
    <Fact>
    Public Sub ParameterListOfAPickedLine_KeepsItsOwnCombination()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Polo", .MCName = 201, .ParameterDet = True}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Polo'").Fields("Code").Value)
        Save(2, "PP3", Item, "M", "Blue", 5.0)
        ' Two parameters, Size and Colour, are configured for item group -1, with v1 and v2 at 10
        ' and v6 and v7 at 0.
        GlobalConstant.KP_Query("Insert into ParameterConfig (ItemGrpCode, numberofparameter, P1, P2, v1, v2, v6, v7) values (-1, 2, ?, ?, 10, 10, 0, 0)", 1, "Size", "Colour")
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        ' NumberofParameter is set to 2 so the form treats the second grid parameter (Colour) as
        ' in use.
        GlobalConstant.ConfInventoryVij.ParameterDetails = True : GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            ' The header is read, changed and then set back on the form, so the form holds the
            ' changed header whatever the field returns.
            Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = F.GetType().GetField("vchData", Flags).GetValue(F)
            Vch.VchDate = New Date(2024, 4, 2) : Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).MatCentCode = 201
            ' The first line gets an empty bin of the material centre, with no parameter rows of
            ' its own yet.
            Vch.GridInfo(0).udtVchItemMCBinRef = {New InventryVoucherUDT.udtVchItemMCBin With {.MCCode = 201}}
            F.GetType().GetField("vchData", Flags).SetValue(F, Vch)
            Dim G As DataGridView = F.KpGridW1.Grid
            ' The line already shows M/Blue, the combination the purchase PP3 put 5 of into stock.
            G.Rows(0).Cells(Tag("GrdTag_ItmName")).Value = "Para Polo" : G.Rows(0).Cells(Tag("GrdTag_Para1")).Value = "M" : G.Rows(0).Cells(Tag("GrdTag_Para2")).Value = "Blue"
            G.CurrentCell = G.Rows(0).Cells(Tag("GrdTag_Para2"))
            ' A key typed on the Colour cell makes the form build its parameter stock list for the
            ' line.
            F.GetType().GetMethod("KpGridW1_RowColKeyPress", Flags).Invoke(F, {F.KpGridW1, New KeyPressEventArgs("B"c)})
            ' Exactly one entry is expected: the line's own M/Blue is listed, and there are no
            ' other rows whose combinations could be left out.
            Assert.Equal(1, F.RefListParaAdjust.Items.Count)
        Finally
            ' The space and backspace the cell sent on go to its list now, not to the box the next test's form opens on.
            FormKeys.WaitFor(Function() True, "the keys the parameter cell sent on")
            GlobalConstant.ConfInventoryVij = Conf : F.Close() : F.Dispose()
            ' The ParameterConfig row for group -1 is removed so the following tests start without
            ' these two parameters.
            GlobalConstant.KP_Query("Delete from ParameterConfig where ItemGrpCode = -1", 1)
        End Try
    End Sub

    ' Purchase parameter grid (running-number BCN): a BCN made for the row being filled while two other rows already share
    ' one ends, with the row given the next number, P00001.
    <Fact>
    Public Sub PurchaseParameterBCN_OtherRowsSharingABCN_StillGivesTheRowItsNumber()
        GALRAZO.Tests.TestCompany.Open()
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim Form As Type = GetType(CybeVia.frmItemPurchaseParameter)
        Dim F As New CybeVia.frmItemPurchaseParameter
        Dim BCN As Integer = CInt(Form.GetField("GrdTag_BCN", Flags).GetValue(F))
        Dim Param1 As Integer = CInt(Form.GetField("GrdTag_Param1", Flags).GetValue(F))
        ' Type 2 selects the running-number way of making a BCN for this form.
        Form.GetField("tmpAlphanumeric_Type", Flags).SetValue(F, 2)
        With F.KpGridW1.Grid
            ' The column count comes from the form's own colomIndex field, so every column tag the
            ' method reads exists; four rows leave one empty.
            .ColumnCount = CInt(Form.GetField("colomIndex", Flags).GetValue(F)) : .RowCount = 4
            ' Rows 0 to 2 share the first parameter M; rows 1 and 2 also share the BCN PVT-DUP,
            ' and row 0 has none yet.
            For R As Integer = 0 To 2 : .Rows(R).Cells(Param1).Value = "M" : Next
            .Rows(1).Cells(BCN).Value = "PVT-DUP" : .Rows(2).Cells(BCN).Value = "PVT-DUP"
            .CurrentCell = .Rows(0).Cells(Param1)
        End With
        Dim Failed As Exception = Nothing
        ' The generation runs on its own background thread so a method that never returns shows as
        ' a failed Join instead of a stuck test run.
        Dim Run As New Threading.Thread(Sub()
                                            Try
                                                ' Prefix P and length 6; the expected P00001 is the
                                                ' prefix followed by zero-padded digits, six
                                                ' characters in all.
                                                Form.GetMethod("AutugenrateBCN", Flags).Invoke(F, New Object() {"P", 6})
                                            Catch ex As Exception
                                                ' An exception on the worker thread would not reach
                                                ' the test, so it is kept and asserted null after
                                                ' the join.
                                                Failed = ex
                                            End Try
                                        End Sub) With {.IsBackground = True}
        Run.Start()
        ' Join waits at most 30 seconds; False means the generation was still running.
        Assert.True(Run.Join(30000), "BCN generation did not end")
        Assert.Null(Failed)
        ' Row 0, the current row, must get the next running number, whatever the other rows share.
        Assert.Equal("P00001", CStr(F.KpGridW1.Grid.Rows(0).Cells(BCN).Value))
        F.Dispose()
    End Sub

    ' The sale's parameter split (frmItemSaleParameter) of a job-work line has a single row: Enter in its narration
    ' editor, the row's last visible cell, keeps the text and goes to Save instead of the row past the end.
    <Fact>
    Public Sub SaleParameterSingleRow_EnterInTheNarration_GoesToSave()
        GALRAZO.Tests.TestCompany.Open()
        ' One configured parameter, Size, so the split grid has a single parameter column.
        GlobalConstant.KP_Query("Insert into ParameterConfig (ItemGrpCode, numberofparameter, P1, v1, v6) values (-1, 1, ?, 10, 0)", 1, "Size")
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        ' Narration on and tracking number off make the narration the row's last visible cell,
        ' which the Enter below is about.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True : GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = False
        Try
            ' A main quantity of 1 on a job-work line gives the split its single row.
            Using F As New CybeVia.frmItemSaleParameter With {.FormID = "ISPN", .Vchtype = 9, .JobWorkParameter = True, .ItemGridSrno = 1, .MainQty = 1, .Dated = New Date(2024, 4, 2),
                                                            .MainUnit = "Pcs", .AltUnit = "Pcs", .SubUnit = "Pcs"}
                FormKeys.Show(F)
                Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim Narration As Integer = CInt(F.GetType().GetField("GrdTag_Narration", Flags).GetValue(F))
                Dim G As DataGridView = F.KpGridW1.Grid
                ' The narration cell is made current so the editor's Enter applies to it.
                G.CurrentCell = G.Rows(0).Cells(Narration)
                F.txtLotNarration.TextBox1.Text = "Fold"
                ' Enter in the narration editor is sent straight to its key-down handler, with the
                ' text already typed in the box.
                F.GetType().GetMethod("txtLotNarration_Text_KeyDown", Flags).Invoke(F, {F.txtLotNarration, New KeyEventArgs(Keys.Enter)})
                ' The text is expected in the row's cell after Enter, not lost by moving off the
                ' row.
                Assert.Equal("Fold", G.Rows(0).Cells(Narration).Value)
                F.Hide()
            End Using
        Finally
            GlobalConstant.ConfInventoryVij = Conf
            GlobalConstant.KP_Query("Delete from ParameterConfig where ItemGrpCode = -1", 1)
        End Try
    End Sub

    ' The sale's parameter split keeps a row's expiry date as typed (day first, as the grid shows it): 05-04-2025 is
    ' the 5th of April in the line's working rows.
    <Fact>
    Public Sub SaleParameterRow_KeepsItsExpiryDate()
        GALRAZO.Tests.TestCompany.Open()
        GlobalConstant.KP_Query("Insert into ParameterConfig (ItemGrpCode, numberofparameter, P1, v1, v6) values (-1, 1, ?, 10, 0)", 1, "Size")
        ' Working rows left under ISPD by an earlier run are removed so the query below reads only
        ' this run's row.
        GlobalConstant.KP_Query("Delete from VchItemParameterDetails where FormID = 'ISPD'", 2)
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-IN reads dates day first, so the form parses 05-04-2025 as day 5 of month 4; the
        ' thread's culture is restored in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Try
            Using F As New CybeVia.frmItemSaleParameter With {.FormID = "ISPD", .Vchtype = 9, .ItemGridSrno = 1, .MainQty = 2, .MCCode = 201, .Dated = New Date(2024, 4, 2),
                                                            .MainUnit = "Pcs", .AltUnit = "Pcs", .SubUnit = "Pcs"}
                FormKeys.Show(F)
                Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                ' Cell values are set as the grid holds them, as strings; the expiry is in the
                ' day-first form the grid shows.
                Row.Cells(Tag("GrdTag_Param1")).Value = "S" : Row.Cells(Tag("GrdTag_MainQty")).Value = "2.00" : Row.Cells(Tag("GrdTag_ExpDate")).Value = "05-04-2025"
                ' This writes the grid's rows into the working table that the query below reads.
                F.GetType().GetMethod("InsertGridChanges", Flags).Invoke(F, Nothing)
                F.Hide()
            End Using
            ' The working table is read through the temporary-query helper after the form is gone.
            Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select ExpDated from VchItemParameterDetails where FormID = 'ISPD'")
            Assert.Equal(New Date(2025, 4, 5), CDate(Rs.Fields("ExpDated").Value))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
            GlobalConstant.KP_Query("Delete from ParameterConfig where ItemGrpCode = -1", 1)
        End Try
    End Sub

    ' A batch picked on a sale line (BatchParameter_setting) whose stock row has the parameter and narration "Ram's",
    ' another item's batch of the same number kept before it: the line's working row and its parameter row take this
    ' item's row and keep the apostrophe.
    <Fact>
    Public Sub BatchPicked_ParameterWithApostrophe_IsKeptOnTheLine()
        GALRAZO.Tests.TestCompany.Open()
        Dim Item As Long
        ' Both items get a stock row for the same batch PVB-1; only the second item's first
        ' parameter carries the apostrophe, the first's is Other.
        For Each N As String In {"Para Dhoti", "Para Kurta"}
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = N, .MCName = 201}, Nothing, Nothing)
            ' After the loop, Item holds the code of the second item, the one whose batch is
            ' picked.
            Item = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = '" & N & "'").Fields("Code").Value)
            ' The apostrophe values go in as bound parameters, so the stored text keeps them
            ' unchanged.
            GlobalConstant.KP_Query("Insert into ItemParameterDetails (vchcode, ItemCode, MasterCode1, BinCode, BatchNo, BCN, LotNo, Narration, Para1, MainQty, MainPrice, AltPrice, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, ListPrice, Discount, Markup, Amount, Supplier, v1, v3, ExpDated, MfgDated) " &
                                    "values (0, ?, 201, ?, 'PVB-1', 'PVB-1', '', ?, ?, 5, 10, 10, 10, 12, 11, 11, 11, 10, 0, 0, 50, 1083, 0, 0, ?, ?)", 1, Item, GlobalConstant.C_MS.MasterMC2BinDefCode(201), "Ram's", If(N = "Para Kurta", "Ram's", "Other"), New Date(2025, 12, 31), New Date(2024, 4, 1))
        Next
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            ' Any modal dialog the form raises while loading or picking is closed on each tick, so
            ' the calls below are not left waiting on it.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' FormID is read only after Show, and the rows below are written under that ID.
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                ' Working row 0 of Tran2 stands for the grid's first line, holding the item and a
                ' quantity of 1.
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MatCentCode, MainQty, FreeMU) values (?, 0, ?, 201, 1, 0)", 2, ID, Item)
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
                ' The batch number, row 0 and the item are passed as the pick of that batch on the
                ' line.
                F.GetType().GetMethod("BatchParameter_setting", Flags).Invoke(F, {"PVB-1", 0, Item})
                ' Each parameter row of the form is joined to the line's working row 0, so one
                ' result row carries both Para1 values.
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select p.Para1, p.Narration, t.Para1 as TPara1 from VchItemParameterDetails p, Tran2 t where p.FormID = ? and t.FormID = p.FormID and t.SrNo = 0", 2, ID)
                Assert.False(Rs.EOF)
                ' All three must keep the apostrophe; Other in Para1 would mean the first item's
                ' stock row of the same batch was taken.
                Assert.Equal({"Ram's", "Ram's", "Ram's"}, {CStr(Rs.Fields("Para1").Value), CStr(Rs.Fields("Narration").Value), CStr(Rs.Fields("TPara1").Value)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A barcode scanned on a sale line (BCNParameter_setting) whose stock row has the parameter, narration and lot "Ram's":
    ' the line's working row and its parameter row keep the apostrophe.
    <Fact>
    Public Sub BarcodeScanned_ParameterWithApostrophe_IsKeptOnTheLine()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Lungi", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Lungi'").Fields("Code").Value)
        ' This stock row also carries Vchtype 2, and the apostrophe is in the lot, narration and
        ' first parameter alike.
        GlobalConstant.KP_Query("Insert into ItemParameterDetails (vchcode, Vchtype, ItemCode, MasterCode1, BinCode, BatchNo, BCN, LotNo, Narration, Para1, MainQty, MainPrice, AltPrice, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, ListPrice, Discount, Markup, Amount, Supplier, v1, v3, ExpDated, MfgDated) " &
                                "values (0, 2, ?, 201, ?, 'PVS-1', 'PVS-1', ?, ?, ?, 5, 10, 10, 10, 12, 11, 11, 11, 10, 0, 0, 50, 1083, 0, 0, ?, ?)", 1, Item, GlobalConstant.C_MS.MasterMC2BinDefCode(201), "Ram's", "Ram's", "Ram's", New Date(2025, 12, 31), New Date(2024, 4, 1))
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MatCentCode, MainQty, FreeMU) values (?, 0, ?, 201, 1, 0)", 2, ID, Item)
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
                F.GetType().GetMethod("BCNParameter_setting", Flags).Invoke(F, {"PVS-1", 0, Item})
                ' LotNo is read as well, since the scanned row's lot also carries the apostrophe.
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select p.Para1, p.Narration, p.LotNo, t.Para1 as TPara1 from VchItemParameterDetails p, Tran2 t where p.FormID = ? and t.FormID = p.FormID and t.SrNo = 0", 2, ID)
                Assert.False(Rs.EOF)
                Assert.Equal({"Ram's", "Ram's", "Ram's", "Ram's"}, {CStr(Rs.Fields("Para1").Value), CStr(Rs.Fields("Narration").Value), CStr(Rs.Fields("LotNo").Value), CStr(Rs.Fields("TPara1").Value)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A barcode scanned on a sale line with parameter price list 2, its batch priced date-wise at 21, 22 and 23 (v2, v3 and
    ' v4): the line and its parameter row take list 2's 22, not the first list's 21.
    <Fact>
    Public Sub BarcodeScanned_PriceList2_TakesThatListsDateWisePrice()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Lungi", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Lungi'").Fields("Code").Value)
        ' The stock row of batch PVS-2 has 12 as MRP and 11 in each sale price, none of the 21 to
        ' 23 priced below.
        GlobalConstant.KP_Query("Insert into ItemParameterDetails (vchcode, Vchtype, ItemCode, MasterCode1, BinCode, BatchNo, BCN, LotNo, Narration, Para1, MainQty, MainPrice, AltPrice, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, ListPrice, Discount, Markup, Amount, Supplier, v1, v3, ExpDated, MfgDated) " &
                                "values (0, 2, ?, 201, ?, 'PVS-2', 'PVS-2', '', '', '', 5, 10, 10, 10, 12, 11, 11, 11, 10, 0, 0, 50, 1083, 0, 0, ?, ?)", 1, Item, GlobalConstant.C_MS.MasterMC2BinDefCode(201), New Date(2025, 12, 31), New Date(2024, 4, 1))
        ' Price rows of PVS-2 left by an earlier run are removed so only the row inserted next
        ' applies.
        GlobalConstant.KP_Query("Delete from DateWisePriceStracture where UBCBatch = 'PVS-2'", 0)
        ' One date-wise price row of type 4: v1 12, then 21, 22 and 23 in v2, v3 and v4, for this
        ' batch; list 2 is expected to give 22.
        GlobalConstant.KP_Query("Insert into DateWisePriceStracture (Type, ItemCode, Dated, v1, v2, v3, v4, UBCBatch) values (4, ?, ?, 12, 21, 22, 23, 'PVS-2')", 0, Item, New Date(2024, 4, 1))
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The company model is kept and restored in Finally, since it is global and changed below.
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}, Model As String = CybeVia.CompInfo.KP_Model
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                CybeVia.CompInfo.KP_Model = "Acc_Model"   ' as an Access company reads its dates
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                Dim Data As Reflection.FieldInfo = F.GetType().GetField("vchData", Flags), Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = Data.GetValue(F)
                ' The header takes price list 2 and a voucher date later than the price row's
                ' date, and is set back on the form.
                Vch.ParameterPriceLst = 2 : Vch.VchDate = New Date(2024, 4, 10) : Data.SetValue(F, Vch)
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MatCentCode, MainQty, FreeMU) values (?, 0, ?, 201, 1, 0)", 2, ID, Item)
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
                F.GetType().GetMethod("BCNParameter_setting", Flags).Invoke(F, {"PVS-2", 0, Item})
                ' The price is read from the line's list-price cell, found by the form's own
                ' column tag.
                Dim Price As Double = CDbl(F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_ListPriceMU", Flags).GetValue(F))).Value)
                ' Both the grid line and the parameter row saved for it must carry 22.
                Assert.Equal({22.0, 22.0}, {Price, CDbl(GlobalConstant.KP_Query("Select MainPrice from VchItemParameterDetails where FormID = ?", 2, ID).Fields(0).Value)})
            Finally
                F.Close() : F.Dispose() : CybeVia.CompInfo.KP_Model = Model
                GlobalConstant.KP_Query("Delete from DateWisePriceStracture where UBCBatch = 'PVS-2'", 0)
            End Try
        End Using
    End Sub

    ' On the twin voucher form, a lot picked on a line (LotParameter_setting) and then a barcode scanned on the first
    ' consumed line (BCNParameter_setting_Consumed), their stock rows with the parameter "Ram's": the line's working
    ' row and parameter row (ItemSrno 1) and the consumed line's own parameter row (ItemSrno 1001) keep it.
    <Fact>
    Public Sub TwinLotAndConsumedBarcode_ParameterWithApostrophe_IsKept()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Para Saree", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'Para Saree'").Fields("Code").Value)
        GlobalConstant.KP_Query("Insert into ItemParameterDetails (vchcode, ItemCode, MasterCode1, BinCode, BatchNo, BCN, LotNo, Narration, Para1, MainQty, MainPrice, AltPrice, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, ListPrice, Discount, Markup, Amount, Supplier, v1, v3, ExpDated, MfgDated) " &
                                "values (0, ?, 201, ?, 'PVC-1', 'PVC-1', '', ?, ?, 5, 10, 10, 10, 12, 11, 11, 11, 10, 0, 0, 50, 1083, 0, 0, ?, ?)", 1, Item, GlobalConstant.C_MS.MasterMC2BinDefCode(201), "Ram's", "Ram's", New Date(2025, 12, 31), New Date(2024, 4, 1))
        ' The lot PVL-1 of quantity 2 carries the apostrophe in its first parameter, as the stock
        ' row does.
        GlobalConstant.KP_Query("Insert into ParamLotNoDetails (ItemCode, LotNo, MQty, AQty, SQty, Mrp, amt, BCN, TrackingID, Para1, SalePrice1, SalePrice2, SalePrice3) values (?, 'PVL-1', 2, 0, 0, 12, 20, 'PVL-1', '', ?, 11, 11, 11)", 2, Item, "Ram's")
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The twin form is opened on voucher type 8 with the Main series of that type.
        Dim F As New CybeVia.frmInventryVch_ReStr With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = F.GetType().GetField("vchData", Flags).GetValue(F)
                ' Both line arrays get upper bound 999, so the consumed line index used below
                ' exists.
                Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(999) {} : Vch.GridInfoConsumed = New InventryVoucherUDT.TranInvBodyDetails(999) {}
                ' Only the first consumed line is filled, with the same item and material centre.
                Vch.GridInfoConsumed(0).ItemCode = Item : Vch.GridInfoConsumed(0).MatCentCode = 201
                F.GetType().GetField("vchData", Flags).SetValue(F, Vch)
                ReDim CybeVia.Module1.tmpUdtVchInfo(0).ItemDesc(20)   ' as a new voucher on the voucher form leaves it
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MatCentCode, MainQty, FreeMU) values (?, 0, ?, 201, 1, 0)", 2, ID, Item)
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
                ' The lot goes on the main grid's first line, made current just before.
                F.GetType().GetMethod("LotParameter_setting", Flags).Invoke(F, {"PVL-1", 0, Item})
                ' The consumed grid's first cell is made current before the scan, as the scan's
                ' row comes from there.
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(0)
                ' The barcode of the stock row PVC-1 is scanned on the consumed line, at row 0 for
                ' the same item.
                F.GetType().GetMethod("BCNParameter_setting_Consumed", Flags).Invoke(F, {"PVC-1", 0, Item})
                ' Working rows are labelled Line and parameter rows by their ItemSrno, then sorted
                ' on that first column so the expected order is fixed.
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select 'Line' as s, Para1 from Tran2 where FormID = ? union all Select ItemSrno, Para1 from VchItemParameterDetails where FormID = ? order by 1", 2, ID, ID)
                Dim Rows As New List(Of String)
                Do While Not Rs.EOF
                    Rows.Add(Rs.Fields("s").Value & " " & Rs.Fields("Para1").Value) : Rs.MoveNext()
                Loop
                ' 1 is the main line's parameter row and 1001 the consumed line's; Line is the
                ' working row of the main line.
                Assert.Equal({"1 Ram's", "1001 Ram's", "Line Ram's"}, Rows)
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' Packing parameters: a picture picked for a line's barcode that fails to load is not copied into the barcode image
    ' folder (the form's error picture would stand as the barcode's image); a picture that loads is.
    <Fact>
    Public Sub PackingParameter_PictureThatFailsToLoad_IsNotKeptAsTheBarcodeImage()
        ' A new folder under the temp path, named with a fresh GUID, so runs never share files.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "PPImg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        ' Barcode images are copied into the configured path, so it is pointed at the new folder.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath = Folder
        Using F As New CybeVia.frmPackingParameter
            ' The form's controls are created without showing it, which is enough for the handler
            ' below.
            F.CreateControl()
            Dim BCN As Integer = CInt(GetType(CybeVia.frmPackingParameter).GetField("GrdTag_BCN", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F))
            ' The grid is sized just to reach the BCN column, with a single row.
            F.KpGridW1.Grid.ColumnCount = BCN + 1 : F.KpGridW1.Grid.RowCount = 1
            F.KpGridW1.Grid.Rows(0).Cells(BCN).Value = "PP1" : F.KpGridW1.Grid.Rows(0).Cells(0).Value = "PP1"   ' the barcode cell, or the manual one (column 0) where it is hidden
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(BCN)
            ' A small bitmap stands as the picture box's image, so there is something to copy.
            F.ItemImage.Image = New Drawing.Bitmap(4, 4)
            Dim Loaded = GetType(CybeVia.frmPackingParameter).GetMethod("ItemImage_LoadCompleted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' The load-completed handler is called as the picture box would call it, here with a
            ' file-not-found error.
            Loaded.Invoke(F, {F.ItemImage, New System.ComponentModel.AsyncCompletedEventArgs(New IO.FileNotFoundException(), False, Nothing)})
            ' The copy stands in the folder, or beside it under "<folder>\PP1.jpg" where a backslash separates nothing.
            Dim Saved = Function() IO.Directory.GetFiles(Folder).Length + IO.Directory.GetFiles(IO.Path.GetTempPath(), IO.Path.GetFileName(Folder) & "*").Length
            ' No copy must exist either inside the folder or beside it.
            Assert.Equal(0, Saved())
            ' The same handler without an error must copy the picture once.
            Loaded.Invoke(F, {F.ItemImage, New System.ComponentModel.AsyncCompletedEventArgs(Nothing, False, Nothing)})
            ' One file in all: the copy made for the loaded picture.
            Assert.Equal(1, Saved())
        End Using
        ' The folder is removed with its contents after the form is disposed.
        IO.Directory.Delete(Folder, True)
    End Sub

    ' An amount typed on a sale parameter row (price 5 on a main quantity of 2) stays as typed, and the row's price is
    ' worked out from it: 30 over 2 gives 15.
    <Fact>
    Public Sub SaleParameterRow_TypedAmount_GivesThePrice()
        GALRAZO.Tests.TestCompany.Open()
        ' One configured parameter, Size, for item group -1; the row is removed again in Finally.
        GlobalConstant.KP_Query("Insert into ParameterConfig (ItemGrpCode, numberofparameter, P1, v1, v6) values (-1, 1, ?, 10, 0)", 1, "Size")
        Try
            Using F As New CybeVia.frmItemSaleParameter With {.FormID = "ISPA", .Vchtype = 9, .ItemGridSrno = 1, .MainQty = 2, .MCCode = 201, .Dated = New Date(2024, 4, 2),
                                                            .MainUnit = "Pcs", .AltUnit = "Pcs", .SubUnit = "Pcs"}
                FormKeys.Show(F)
                Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                ' The quantity cell is made current, as a row being edited.
                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_MainQty"))
                ' The row shows price 5 on a quantity of 2, but the amount typed is 30, not the 10
                ' the price would give.
                Row.Cells(Tag("GrdTag_MainQty")).Value = "2.00" : Row.Cells(Tag("GrdTag_GrdPrice")).Value = "5.00" : Row.Cells(Tag("GrdTag_GrdAmount")).Value = "30.00"
                ' The recalculation is run for the amount column, the cell that was edited.
                F.GetType().GetMethod("GridCellEditCalculate", Flags).Invoke(F, {Tag("GrdTag_GrdAmount")})
                ' The price is worked back from the amount, 30 / 2 = 15, and the typed 30 is kept.
                Assert.Equal({"15.00", "30.00"}, {CStr(Row.Cells(Tag("GrdTag_GrdPrice")).Value), CStr(Row.Cells(Tag("GrdTag_GrdAmount")).Value)})
                F.Hide()
            End Using
        Finally
            GlobalConstant.KP_Query("Delete from ParameterConfig where ItemGrpCode = -1", 1)
        End Try
    End Sub
End Class
