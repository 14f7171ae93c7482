' These tests drive the series configuration form and its dialogs by calling their private event
' handlers through reflection, on forms that are shown but never given to a user. Every test opens
' the shared test company first. Most tests then click the SLRT-Main series node and change the
' form's Y/N switch boxes or the shared NewGlobalConstant.ConfVoucherSeries structure before
' calling a save or dialog handler. Any modal dialog raised inside a handler is closed by a
' WinForms timer that ticks every 200 ms. Because the company and the globals are shared across
' tests, each test puts back what it changed, either in a Finally block or with cleanup queries at
' its end.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration keeps the switches that open a setup dialog with their setups (advanced POS data entry with its
' bill sundries, QC, separate billing, account creation shortcut with its fields): the series' settings read them back, and
' the series opens again with its switches as saved.
Public Class SeriesSetupsTests
    <Fact>
    Public Sub SavedSeries_ReadsItsSetupsBack()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigVoucher
            F.Show()
            ' Series nodes sit one level below the root nodes, so only the children are searched.
            ' First throws if no node is tagged SLRT-Main.
            Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SLRT-Main")
            ' The handler is non-public, so NonPublic is required. The MethodInfo is kept in Click
            ' so the same click can be replayed at the end to reopen the series.
            Dim Click As MethodInfo = GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic)
            Click.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
            ' The series code is looked up under master type 21, the type that the series queries
            ' in this file filter Master1 on. Both direct saves and the final cleanup key on it.
            Dim Code As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code("SLRT-Main", 21)
            ' The switches and their setups as the dialogs leave them (the POS and account creation dialogs write their rows themselves).
            F.txtPOSData.TextBox1.Text = "Y" : F.txtSepBillDetails.TextBox1.Text = "Y" : F.txtEnableAccCreation.TextBox1.Text = "Y"
            With CybeVia.NewGlobalConstant.ConfVoucherSeries
                .udtPOSSetting.DisableBillSundry = True : .udtPOSSetting.DefaultQty = 2 : .udtPOSSetting.VchModeFldType = 1
                ' The trailing Nothing leaves exactly one bill sundry row, which the assertion at
                ' index 0 reads back.
                .udtPOSSetting.udtBSundry = {New ConfigurationInfo.udtPOSBSundryRow With {.SrNo = 1, .BSType = "Additive", .BSCode = 1, .BSAppliedOn = "Net"}, Nothing}
                .udtConfigVchQCDet.SeriesForRejected = 260
                .udtConfigSepBills.SpecifyKeyFeild = 2
                .udtMConfigAccCreationFld.KeyField = 1 : .udtMConfigAccCreationFld.FormulaString = "K"
            End With
            ' These rows are written directly because, as noted above, the dialogs save them
            ' themselves and no dialog is opened here.
            CybeVia.GlobalVariables.SaveVchPosBSundry_fld(New GlobalConstant.MasterDetails With {.Code = Code})
            MasterStuctures.SaveVchAccCreationMaster_fld(New GlobalConstant.MasterDetails With {.Code = Code, .AccCreFlds = {New GlobalConstant.udtMConfigAccCreationRow With {.SrNo = 1, .Caption = "Mobile", .NatureValue = "Text", .MapWith = "Mobile No."}}})
            ' A Forms timer ticks on the UI message loop, so it still fires inside a modal
            ' dialog's loop. Closing every modal form lets the invoked save return; without it,
            ' any prompt the save shows would block the test.
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       ' ToList takes a snapshot first, because closing a form
                                       ' changes OpenForms while it is being enumerated.
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Open.Modal Then Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            ' The config is loaded again from storage, so the asserts check what was saved rather
            ' than the in-memory structure set at 23.
            Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
            Assert.True(Ser.EnablePOS)
            Assert.True(Ser.udtPOSSetting.DisableBillSundry)
            Assert.Equal(2.0, Ser.udtPOSSetting.DefaultQty)
            Assert.Equal(1.0, Ser.udtPOSSetting.VchModeFldType)
            Assert.Equal("Additive", Ser.udtPOSSetting.udtBSundry(0).BSType)
            Assert.Equal(260.0, Ser.udtConfigVchQCDet.SeriesForRejected)
            Assert.Equal(2.0, Ser.udtConfigSepBills.SpecifyKeyFeild)
            Assert.Equal(1.0, Ser.udtMConfigAccCreationFld.KeyField)
            Assert.Equal("K", Ser.udtMConfigAccCreationFld.FormulaString)
            Assert.Equal("Mobile No.", Ser.udtMConfigAccCreationFld.AccCreationFields(0).MapWith)
            ' The switches are set to N first, so the Y values asserted below can only come from
            ' reopening the series.
            F.txtPOSData.TextBox1.Text = "N" : F.txtSepBillDetails.TextBox1.Text = "N" : F.txtEnableAccCreation.TextBox1.Text = "N"
            F.KpGroup2.Visible = False
            Click.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
            Assert.Equal("Y", F.txtPOSData.TextBox1.Text)
            Assert.Equal("Y", F.txtSepBillDetails.TextBox1.Text)
            Assert.Equal("Y", F.txtEnableAccCreation.TextBox1.Text)
            ' This removes the grid rows saved at 30–31 and zeroes the series row's b columns, so
            ' the shared company goes back to having these switches off.
            TestCompany.Exec("Delete From GridSetting Where GridID In ('POSBSundry', 'AccCreation') And SeriesCode = " & Code)
            TestCompany.Exec("Update Master1 Set b1 = 0, b2 = 0, b3 = 0, b7 = 0 Where Code = " & Code)
        End Using
    End Sub

    ' A series kept with Internal Challan Issue (1) as its first-stage allocation opens its allocation dialog on Stock Transfer
    ' once the internal challan system is off and that choice is no longer listed.
    <Fact>
    Public Sub AllocationDialog_SavedChoiceNotListed_OpensOnStockTransfer()
        TestCompany.Open()
        ' The company-wide flag is saved here so the Finally block can put it back even if a
        ' handler throws.
        Dim InternalChallan As Boolean = GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem
        ' The value is filled in by the timer from the allocation dialog while that dialog is
        ' still open.
        Dim Shown As String = Nothing
        Try
            GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = False
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SLRT-Main")
                GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                ' Setting this after the node click makes the dialog open with 1 as the kept
                ' choice.
                CybeVia.NewGlobalConstant.ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial = 1
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               ' The text is read before the dialog is closed on
                                               ' the same tick, while its controls still exist.
                                               If TypeOf Open Is CybeVia.FrmOpnJobCardVch Then Shown = DirectCast(Open, CybeVia.FrmOpnJobCardVch).lstAllocationFirstStageRawMaterial.TextBox1.Text
                                               If Open.Modal Then Open.Close()
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdAllocationFirstStageRawMaterial_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
            End Using
        Finally
            GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = InternalChallan
            ' This is reset to 0 because this test, not the series, put the value 1 into the
            ' shared structure.
            CybeVia.NewGlobalConstant.ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial = 0
        End Try
        ' The assertion sits after Finally, so the globals are restored first. If the dialog never
        ' opened, Shown stays Nothing and the assertion fails.
        Assert.Equal("Stock Transfer", Shown)
    End Sub

    ' A packing series whose gross weight units were kept as Sub (2) while sub units were on opens its gross weight dialog
    ' on Main once alternate and sub units are off and that position is no longer listed.
    <Fact>
    Public Sub GrossWeightDialog_SavedUnitNotListed_OpensOnMain()
        TestCompany.Open()
        ' Both configurations are held so they can be assigned back in Finally after the unit
        ' switches are turned off.
        Dim Inv As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        Dim Was As ConfigurationInfo.udtVoucherSeriesConfig = CybeVia.NewGlobalConstant.ConfVoucherSeries
        Try
            GlobalConstant.ConfInventoryVij.AltUnit = False : GlobalConstant.ConfInventoryVij.SubUnit = False
            ' Here 2 stands for Sub, the position that is no longer listed once alternate and sub
            ' units are off.
            CybeVia.NewGlobalConstant.ConfVoucherSeries.udtPackGrossWeightDet.PackMaterialUnit = 2
            CybeVia.NewGlobalConstant.ConfVoucherSeries.udtPackGrossWeightDet.PackQtyUnit = 2
            Using F As New CybeVia.frmPackingGrossWeight
                ' The Load handler is called directly without Show, so the text boxes are filled
                ' only by that handler.
                GetType(CybeVia.frmPackingGrossWeight).GetMethod("frmPackingGrossWeight_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                Assert.Equal("Main", F.txtPackMaterialUnit.TextBox1.Text)
                Assert.Equal("Main", F.txtPackQtyUnit.TextBox1.Text)
            End Using
        Finally
            GlobalConstant.ConfInventoryVij = Inv
            CybeVia.NewGlobalConstant.ConfVoucherSeries = Was
        End Try
    End Sub

    ' Series Configuration's Add with the name of a series the voucher type already has, or with no name, and Ok: no
    ' second series of that name and no nameless series is kept.
    <Fact>
    Public Sub AddSeries_ExistingOrBlankName_IsNotSaved()
        TestCompany.Open()
        ' The name is concatenated into the query. The count covers SLRT series rows of master
        ' type 21 with exactly that name.
        Dim Count As Func(Of String, Integer) = Function(Name) TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SLRT' And Name = '" & Name & "'").RecordCount
        ' The existing Main series is remembered so the cleanup at 138 deletes only rows the saves
        ' may have added.
        Dim Kept As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code("SLRT-Main", 21)
        Try
            Using T As New Timer With {.Interval = 200}
                ' This closes the refusal message boxes the save shows for a duplicate or blank
                ' name.
                AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
                T.Start()
                ' Main already exists on SLRT, and the empty string tests the nameless case; both
                ' saves should be refused.
                For Each Name As String In {"Main", ""}
                    Using F As New CybeVia.frmVchSeries With {.SeriesTag = "SLRT", .MasterType = 3}
                        F.Show()
                        F.txtSeriesName.TextBox1.Text = Name
                        GetType(CybeVia.frmVchSeries).GetMethod("cmdSave_Click_1", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                    End Using
                Next
            End Using
            ' Expected result: Main is still present once (the series that already existed), and
            ' no nameless series exists.
            Assert.Equal({1, 0}, {Count("Main"), Count("")})
        Finally
            Dim Extra As String = "Select Code From Master1 Where MasterType = 21 And Alias = 'SLRT' And (Name = '' Or Name = 'Main') And Code <> " & Kept
            ' Each string completes "Delete From <table> Where <column> In (…)". Master1 comes
            ' last because the Extra subquery reads Master1, so deleting it first would leave the
            ' other tables' rows behind.
            For Each Table As String In {"GridSetting Where SeriesCode", "SeriesConfig Where Code", "SeriesConfig2 Where Code", "Master1 Where Code"}
                TestCompany.Exec("Delete From " & Table & " In (" & Extra & ")")
            Next
        End Try
    End Sub

    ' Advanced POS data entry lists each cash/credit field type once.
    <Fact>
    Public Sub AdvancePOS_ListsEachCashCreditFieldTypeOnce()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigAdvancePOS With {.TempParentText = "Sales", .ModSeriesCode = GlobalConstant.C_MS.MasterSeriesIDName2Code("SALE-Main", 21)}
            F.Show()
            ' Sequence equality checks both the order and that no type appears twice; a repeated
            ' entry would add an item and fail the match.
            Assert.Equal({"Fixed", "Variable", "Semi-Variable"}, F.txtCashCreditFld.ListBox1.Items.Cast(Of String)())
        End Using
    End Sub
End Class
