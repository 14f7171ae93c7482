Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The voucher's grids as a user works them: Apply Tax (F4) on the bill sundry grid, and a parameter combination picked
' from the parameter stock list of a sale line.
Public Class VoucherGridEntryTests
    ' Sales > Add on a Single Tax Voucher Wise local type (CGST 6, SGST 6, cess 1) with cess on, Apply Tax (F4): the bill
    ' sundry grid keeps the cess row after the CGST and SGST rows.
    <Fact>
    Public Sub LocalVchWiseTypeWithCess_TaxRowsKeepTheCessRow()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Conf As ConfigurationInfo.udtGSTInfoConfiguration = GlobalConstant.ConfGSTVij
        GlobalConstant.ConfGSTVij.EnableCess = True
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0, .Region = 0, .CGST = "6", .SGST = "6", .Cess = "1"})
                F.cmdTaxF4.Visible = True
                F.KpGridW2.Height = 120
                F.GetType().GetMethod("CallCmdTaxF4click", Flags).Invoke(F, Nothing)
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Rows = F.KpGridW2.Grid.Rows
                Assert.Equal({"CGST", "SGST", "Cess on GST", "1.00"}, {Rows(0).Cells(Tag("GrdTag_BSName")).Value, Rows(1).Cells(Tag("GrdTag_BSName")).Value, Rows(2).Cells(Tag("GrdTag_BSName")).Value, Rows(2).Cells(Tag("GrdTag_BSAtRate")).Value}.Select(Function(V) CStr(V)))
            Finally
                GlobalConstant.ConfGSTVij = Conf : F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A combination picked for a sale line that no parameter stock row holds, or whose rows are all sold out, is refused
    ' (the list opens again) rather than stopping the entry with an error.
    <Fact>
    Public Sub ParameterComboWithoutStock_IsRefused()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GlobalConstant.KP_Query("Insert into ItemParameterDetails (ItemCode, Para1, Para2, Para3, Para4, Para5, BCN, MainQty, AltQty, SubQty) values (0, 'Sold', '', '', '', '', '', 0, 0, 0)", 1)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_Qty")).Value = "0"
            For Each P In {"Nowhere", "Sold"}
                Assert.False(CBool(F.GetType().GetMethod("SetParameterInfo", Flags).Invoke(F, {0, P, "", "", "", "", -1L, ""})))
            Next
        Finally
            F.Close() : F.Dispose()
            GlobalConstant.KP_Query("Delete from ItemParameterDetails where Para1 = 'Sold'", 1)
        End Try
    End Sub

    ' Deleting the first of three lines that each carry a batch keeps the batches of the other two, renumbered up.
    <Fact>
    Public Sub DeletingALine_KeepsTheBatchesOfTheLinesBelow()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            Dim Id As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
            For N As Integer = 1 To 3
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into VchBatchDetails (FormID, ItemSrno, BatchNo) values ('" & Id & "', " & N & ", 'B" & N & "')", 1)
            Next
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_ItmName", Flags).GetValue(F)))
            F.GetType().GetMethod("KpGridW1_Row_DeleteRow", Flags).Invoke(F, {F.KpGridW1})
            Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select ItemSrno, BatchNo from VchBatchDetails where FormID = '" & Id & "' order by ItemSrno")
            Dim Left As New List(Of String)
            Do While Not Rs.EOF
                Left.Add(CStr(Rs.Fields("ItemSrno").Value) & " " & CStr(Rs.Fields("BatchNo").Value)) : Rs.MoveNext()
            Loop
            Assert.Equal({"1 B2", "2 B3"}, Left)
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' A serial scanned on a sale line while the voucher already holds a serial with an apostrophe is taken.
    <Fact>
    Public Sub ScannedSerial_WithAnApostropheSerialOnTheVoucher_IsTaken()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GlobalConstant.KP_Query("Insert into ItemSerialNumer (ItemCode, SerialNo, MainQty, Dated) values (987321, 'SQ-2', 1, #01-Jan-2000#)", 1)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Id As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into VchItemSerialNumer (FormID, VchItemSN, ItemCode, SerialNo) values ('" & Id & "', 1, 987321, 'SQ''1')", 1)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = F.GetType().GetField("vchData", Flags).GetValue(F)
                Vch.VchDate = New Date(2024, 4, 2)
                F.GetType().GetField("vchData", Flags).SetValue(F, Vch)
                F.txtItemBarcode.TextBox1.Text = "SQ-2"
                Assert.False(CBool(F.GetType().GetMethod("BarcodeSrno_Error", Flags).Invoke(F, {"SQ-2", 1, 0, 987321L})))
            Finally
                F.Close() : F.Dispose()
                GlobalConstant.KP_Query("Delete from ItemSerialNumer where ItemCode = 987321", 1)
            End Try
        End Using
    End Sub

    ' The line's quantity in other units (alt unit Box of 12 Pcs): the alt price box cleared and saved is taken as 0.00,
    ' not refused with an error on the blank text.
    <Fact>
    Public Sub OtherUnitQty_ClearedPriceBox_SavesAsZero()
        TestCompany.Open()
        Using F As New CybeVia.frmQtyOtherUnit With {.GrdTag_Unit = "Pcs", .GrdTag_MainUnit = "Pcs", .GrdTag_AltUnit = "Box", .GrdTag_SubUnit = "Box", .GrdTag_ConFTypeAU = "Pcs/Box", .GrdTag_Qty = 24, .MainQtyValue = 24, .AltConFact = 12, .AltQtyValue = 2}
            F.Show()
            F.txtAltPrice.TextBox1.Text = ""
            F.GetType().GetMethod("CmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Assert.Equal({0.0, 12.0, 2.0}, {GlobalConstant.tmpAltPrice, GlobalConstant.tmpAltConFact, GlobalConstant.tmpAltQty})
        End Using
    End Sub

    ' The same box on a line of negative quantities: 5 typed in the alt quantity and F2 pressed there saves -5, as
    ' leaving the box does.
    <Fact>
    Public Sub OtherUnitQty_NegativeLine_F2InTheTypedBox_SavesItNegative()
        TestCompany.Open()
        Using F As New CybeVia.frmQtyOtherUnit With {.GrdTag_Unit = "Pcs", .GrdTag_MainUnit = "Pcs", .GrdTag_AltUnit = "Box", .GrdTag_SubUnit = "Box", .GrdTag_ConFTypeAU = "Pcs/Box", .GrdTag_Qty = -24, .MainQtyValue = -24, .AltConFact = 12, .AltQtyValue = -2, .tmpNegativeQty = True}
            FormKeys.Show(F)
            F.ActiveControl = F.txtAltQty
            F.txtAltQty.TextBox1.Text = "5"
            F.GetType().GetMethod("frmQtyOtherUnit_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.F2)})
            Assert.Equal(-5.0, GlobalConstant.tmpAltQty)
        End Using
    End Sub

    ' Enter in the price-unit list on a sale line's last column (beyond 75), with no price column after it: the cursor
    ' stays on that cell instead of the entry stopping with an error.
    <Fact>
    Public Sub PriceUnitEnter_OnTheLastColumn_StaysOnIt()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Unit End Soap", .MCName = 201}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            F.Show()
            F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(CLng(TestCompany.Rows("Select Code From Master1 Where Name = 'I/GST-Exempt'").Fields("Code").Value), 0))
            Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0), Last As Integer = F.KpGridW1.Grid.ColumnCount - 1
            F.KpGridW1.Grid.CurrentCell = Row.Cells(CInt(F.GetType().GetField("GrdTag_ItmName", Flags).GetValue(F)))
            F.ListMasters.LBI.ListBox1.Items.Add("Unit End Soap")
            F.ListMasters.LBI.ListBox1.SelectedIndex = 0
            CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
            F.KpGridW1.Grid.Columns(Last).Visible = True
            F.KpGridW1.Grid.CurrentCell = Row.Cells(Last)
            F.GetType().GetMethod("ListPriceOn_Text_KeyDown", Flags).Invoke(F, {F.ListPriceOn, New KeyEventArgs(Keys.Enter)})
            Assert.True(Last > 75 AndAlso F.KpGridW1.Grid.CurrentCell.ColumnIndex = Last)
        End Using
    End Sub
End Class
