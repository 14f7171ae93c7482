Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Manufacturing masters and vouchers made through their forms on GALRAZO's shared test company; the forms' questions
' (frmMsgYesNo) are answered Ok, their messages closed.
Public Class ManufacturingTests
    Private Shared Sub Run(F As Form, Handler As String)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                           Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       ElseIf Open.Modal Then
                                           Open.Close()
                                       End If
                                   Next
                               End Sub
            T.Start()
            F.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
    End Sub

    Private Shared Sub Load(F As Form)
        F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
    End Sub

    ' A form whose grids lay themselves out on their own Load: shown, as the menu shows it.
    Private Shared Sub Open(F As Form)
        F.Show()
        Application.DoEvents()
    End Sub

    ' Master > Worker > Add on a new company: the form starts with the predefined worker group and labour account, so a
    ' worker saves with only its name typed (the account box hidden without labour accounting).
    <Fact>
    Public Sub WorkerAdd_NameOnly_SavesUnderThePredefinedGroupAndAccount()
        TestCompany.Open()
        Using F As New CybeVia.frmWorker
            Load(F)
            F.txtName.TextBox1.Text = "Ravi Kumar"
            Run(F, "cmdSave_Click")
        End Using
        Dim Rs As ADODB.Recordset = TestCompany.Rows("Select V1, V2 from Master1 where MasterType = 210 and Name = 'Ravi Kumar'")
        Assert.Equal(1, Rs.RecordCount)
        Assert.Equal(1450.0, CDbl(Rs.Fields("V1").Value))
        Assert.Equal(1447.0, CDbl(Rs.Fields("V2").Value))
    End Sub

    ' Transactions > Job Card > Add (Shirt, 10) and its Modify: the job card keeps its item and quantity and its default
    ' process line, and Modify shows them again.
    <Fact>
    Public Sub JobCardAdd_KeepsItemQuantityAndProcess_ModifyShowsThem()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "JC Shirt", .MCName = 201, .MainUnit = 1149}, Nothing, Nothing)
        Using F As New CybeVia.frmJobCardCreation With {.InventryVchtype = 42, .tmpSeriescode = 1454}
            Open(F)
            F.txtVchNo.TextBox1.Text = "JC-T1"
            F.txtItemToProduce.TextBox1.Text = "JC Shirt"
            F.txtMainQty.TextBox1.Text = "10"
            Run(F, "cmdSave_Click")
        End Using
        Dim Code As Long = 0
        For i As Integer = 1 To 100
            Dim Rs As ADODB.Recordset = TestCompany.Rows("Select vchcode from Tran2 where TranType = 1 and vchcode In (Select vchcode from Tran1 where vchtype = 42 and ltrim(VchNo) = 'JC-T1')")
            If Not Rs.EOF Then Code = CLng(Rs.Fields("vchcode").Value) : Exit For
            Threading.Thread.Sleep(100) : Application.DoEvents()
        Next
        Assert.NotEqual(0L, Code)
        Assert.Equal(1443.0, CDbl(TestCompany.Rows("Select mastercode1 from Tran2 where vchcode = " & Code & " and TranType = 1").Fields("mastercode1").Value))
        Using F As New CybeVia.frmJobCardCreation With {.InventryVchtype = 42, .tmpSeriescode = 1454, .ModVchCode = Code}
            Open(F)
            Assert.Equal("JC Shirt", F.txtItemToProduce.TextBox1.Text)
            Assert.Equal(10.0, Val(F.txtMainQty.TextBox1.Text))
        End Using
    End Sub

    ' Transactions > Job Card > Modify, Alt+X Cancel answered with Escape: the job card is left uncancelled.
    <Fact>
    Public Sub JobCardModify_CancelAnsweredWithEscape_LeavesItUncancelled()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "JC Trouser", .MCName = 201, .MainUnit = 1149}, Nothing, Nothing)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 1454, .VchDate = New Date(2024, 4, 12), .Vchno = "JC-T2", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'JC Trouser'").Fields("Code").Value)
        Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 5 : Vch.GridInfo(0).MainUnit = 1149 : Vch.GridInfo(0).MatCentCode = 201
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 42, Nothing, 0, "JCT", Date.MinValue, False, False)
        Using F As New CybeVia.frmJobCardCreation With {.InventryVchtype = 42, .tmpSeriescode = 1454, .ModVchCode = Code}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgYesNo In Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList()
                                       CybeVia.CompInfo.YesNoClick = 27 : Open.Close()   ' what Escape does
                                   Next
                               End Sub
            T.Start()
            Open(F)
            F.GetType().GetMethod("KpBackScreen1_ShortCutId", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {New Label With {.Text = "Alt. X - Cancel"}, EventArgs.Empty})
        End Using
        Assert.Equal(0, CInt(TestCompany.Rows("Select Count(*) as N from Tran1 where vchcode = " & Code & " and Cancelled <> 0").Fields("N").Value))
    End Sub

    ' Transactions > Purchase > QC List: a purchase's row opens its quality check (frmVchQC), whose save keeps the QC
    ' (VchQCItems), which the list reads as Done.
    <Fact>
    Public Sub PurchaseQC_OpenedAndSaved_KeepsTheQualityCheck()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "QC Cloth", .MCName = 201, .MainUnit = 1149}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'QC Cloth'").Fields("Code").Value)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 251, .VchDate = New Date(2024, 4, 11), .Vchno = "QC1", .Party = 1083, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 50 : Vch.GridInfo(0).MainUnit = 1149 : Vch.GridInfo(0).MatCentCode = 201
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 2, Nothing, 0, "QCT", Date.MinValue, False, False)
        Using F As New CybeVia.frmVchQC With {.ModVchCode = Code, .InventryVchtype = 2, .tmpSeriescode = 251}
            Open(F)
            Assert.Equal("QC Cloth", F.KpGridW1.Grid.Rows(0).Cells(0).Value & "")
            Run(F, "cmdSave_Click")
        End Using
        Dim Rs As ADODB.Recordset = TestCompany.Rows("Select ItemCode, v1 from VchQCItems where vchcode = " & Code & " and Srno = 1")
        Assert.Equal(CDbl(Item), CDbl(Rs.Fields("ItemCode").Value))
        Assert.Equal(50.0, CDbl(Rs.Fields("v1").Value))
    End Sub

    ' Transactions > Blend Production > Add: saved with a blend named but no item line, the save stops at its own message
    ' (a valid item name) and leaves Save enabled, instead of failing on the empty item cell.
    <Fact>
    Public Sub BlendProductionSave_WithoutItemLine_StopsAtItsMessage()
        TestCompany.Open()
        Using F As New CybeVia.FrmBlendProduction
            Open(F)
            F.KpListBox1.TextBox1.Text = "Blend Without Lines"
            Run(F, "cmdSave_Click")
            Assert.True(F.cmdSave.Enabled)
        End Using
    End Sub

    ' Master > Process BOM > Add with process-wise pricing: a price of 0 typed into a line's price cell stays 0.00.
    <Fact>
    Public Sub ProcessBomAdd_PriceTypedAsZero_StaysZero()
        TestCompany.Open()
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        Dim Was As Object = TestCompany.Rows("Select B65 from Configuration2 where MasterCode = 6 and MasterType = 4").Fields("B65").Value
        TestCompany.Exec("Update Configuration2 set B65 = -1 where MasterCode = 6 and MasterType = 4")   ' Process Wise Price
        Try
            Using F As New CybeVia.FrmProcessBOM
                Open(F)
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(8)   ' the price column
                F.txtGridQty.TextBox1.Text = "0"
                F.GetType().GetMethod("txtGrid1Qty_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txtGridQty, New KeyEventArgs(Keys.Return)})
                Assert.Equal("0.00", CStr(F.KpGridW1.Grid.Rows(0).Cells(8).Value))
            End Using
        Finally
            TestCompany.Exec("Update Configuration2 set B65 = " & If(CBool(Was), "-1", "0") & " where MasterCode = 6 and MasterType = 4")
            GlobalConstant.ConfInventoryVij = Conf
        End Try
    End Sub

    ' Master > Process BOM: F9 deleting a grid row, and a row's item changed, drop that row's parameter lines of this BOM
    ' only; another BOM's lines of the same row numbers stay.
    <Fact>
    Public Sub ProcessBomRowDeleted_KeepsOtherBomsParameterLines()
        TestCompany.Open()
        Using F As New CybeVia.FrmProcessBOM
            Open(F)
            For Each M As Long In {0L, 9901L}
                For Each G As Integer In {0, 1}
                    GlobalConstant.KP_Query("Insert into ProcessBomParameter (Mastercode, GridSrNo, SrNo, V1) values (?, ?, 1, 5)", 2, M, G)
                Next
            Next
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            F.GetType().GetMethod("KpGridW1_Row_DeleteRow", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.KpGridW1})
            F.GetType().GetMethod("DeleteRow", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {0})
            Dim Lines = Function(M As Long) CInt(GlobalConstant.KP_Query("Select count(*) from ProcessBomParameter where Mastercode = ?", 2, M).Fields(0).Value)
            Assert.Equal({0, 2}, {Lines(0), Lines(9901)})
        End Using
    End Sub

    ' Master > Process BOM > a line's process details: Ok with the labour charge box cleared keeps the details with a
    ' labour charge of 0 instead of failing.
    <Fact>
    Public Sub ProcessBomDetails_LabourChargeCleared_OkKeepsZero()
        TestCompany.Open()
        GlobalConstant.ProcessBom_Labourcharges = 5
        Using F As New CybeVia.frmProcessBOMPopUp With {.ProcessType = "Output Goods"}
            Open(F)
            F.txtLabourCharges.TextBox1.Text = ""
            Run(F, "cmdSave_Click")
        End Using
        Assert.Equal(0.0, GlobalConstant.ProcessBom_Labourcharges)
    End Sub

    ' Master > BOM > Add: Enter on a by-product line's quantity left blank takes 1 instead of failing.
    <Fact>
    Public Sub BomAdd_ByProductQuantityLeftBlank_Takes1()
        TestCompany.Open()
        Using F As New CybeVia.FrmBOM
            Open(F)
            F.KpGridWByProduct.Grid.CurrentCell = F.KpGridWByProduct.Grid.Rows(0).Cells(1)   ' the quantity column
            F.txtGrid2Qty.TextBox1.Text = ""
            F.GetType().GetMethod("txtGrid2Qty_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txtGrid2Qty, New KeyEventArgs(Keys.Enter)})
            Assert.Equal(1.0, Val(F.KpGridWByProduct.Grid.Rows(0).Cells(1).Value))
        End Using
    End Sub

    ' Manufacturing > Worker Labour Charges: a tab's Down with its price box emptied is refused and saves no rate, on each
    ' of the six tabs, instead of failing on the empty price.
    <Fact>
    Public Sub LabourCharges_EmptyPrice_RefusedOnEveryTab_SavesNoRate()
        TestCompany.Open()
        Dim Rates As Func(Of Integer) = Function() TestCompany.Rows("Select Srno from LabourChargesStracture").RecordCount
        Dim Before As Integer = Rates()
        Using F As New CybeVia.FrmConfigLabourCharges
            Open(F)
            For Each Tab As Object() In {New Object() {F.txtTab1Price, "cmdTab1Down_Click"}, New Object() {F.txtTab2Price, "Button6_Click"},
                                         New Object() {F.txtTab3Price, "Button1_Click"}, New Object() {F.txtTab4Price, "Button3_Click"},
                                         New Object() {F.txtTab5Price, "Button4_Click"}, New Object() {F.txtTab6Price, "Button5_Click"}}
                CType(Tab(0), CybeVia.KPTextBox).TextBox1.Text = ""
                Run(F, CStr(Tab(1)))
            Next
        End Using
        Assert.Equal(Before, Rates())
    End Sub

    ' The job card opening's parameter screen: F12 Paste after a Copy puts the stored parameter rows in place of the typed
    ' ones instead of leaving the grid empty.
    <Fact>
    Public Sub JobCardOpeningParameters_Paste_LoadsTheCopiedRows()
        TestCompany.Open()
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from OpenJobCardOpnParam", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into OpenJobCardOpnParam ([Dated],[VchType],[VchCode],[ItemSrno],[Srno],[PartyCode],[MainQty],[AltQty],[SubQty],[MRP],[SP1],[SP2],[SP3],[Price],[Amount],[Para1],[Para2],[Para3],[Para4],[Para5]) Values (#01-Apr-2024#, 0, 0, 1, 1, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 'Red', '', '', '', '')", 1)
        Dim Copied As Long = CybeVia.GlobalVariables.Temp_VchCode
        Using F As New CybeVia.FrmOpnJobCardOpenParam With {.ItemGridSrno = 1}, T As New Timer With {.Interval = 200}
            Try
                F.Show()
                F.KpGridW1.Grid.Rows(0).Cells(0).Value = "Blue"
                CybeVia.GlobalVariables.Temp_VchCode = 0 : CybeVia.GlobalVariables.Temp_GridSrNo = 1
                AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdCancel_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                T.Start()
                F.GetType().GetMethod("frmItemPurchaseParameter_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.F12)})
                Assert.Equal("Red", F.KpGridW1.Grid.Rows(0).Cells(0).Value)
            Finally
                CybeVia.GlobalVariables.Temp_VchCode = Copied
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from OpenJobCardOpnParam", 1)
                F.Close()
            End Try
        End Using
    End Sub

    ' Raw material entry: Enter in the item picker with no entry selected, on a row holding an item, shows "No Item Found"
    ' and leaves the row's item and quantity.
    <Fact>
    Public Sub RawMaterialItemPicker_EmptyPick_KeepsTheRow()
        TestCompany.Open()
        Using F As New CybeVia.frmRawMaterial, T As New Timer With {.Interval = 200}
            Open(F)
            Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
            Row.Cells(0).Value = "RM Kept Item" : Row.Cells(1).Value = "5.00"
            F.KpGridW1.Grid.CurrentCell = Row.Cells(0)
            F.ListMaster.ListBox1.Items.Clear()
            AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList().ForEach(Sub(M) M.Close())
            T.Start()
            F.GetType().GetMethod("ListMaster_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.ListMaster, New KeyEventArgs(Keys.Enter)})
            Assert.Equal({"RM Kept Item", "5.00"}, {CStr(Row.Cells(0).Value), CStr(Row.Cells(1).Value)})
        End Using
    End Sub
End Class
