' Drives the series configuration screens by invoking their private event handlers through
' reflection, since those handlers cannot be raised from outside the forms. The tests share two
' kinds of state: the test company's tables, which the tests that save a series undo in Finally
' blocks, and the in-memory series setup in NewGlobalConstant.ConfVoucherSeries, which the setup
' dialogs read when they open and fill when they save. Each test therefore fills or clears that
' setup before showing a form. Dialogs a handler opens are closed by a timer ticking while the
' handler runs, and their text is collected where a test checks it.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration keeps Additional Field with item and No. Of Optional Fields with their setups: the series' save
' keeps them, LoadVoucherSeriesConfig reads them back as the vouchers read them, and the series opens on them again,
' also when opened over another open series.
Public Class SeriesAddOptFldTests
    <Fact>
    Public Sub SavedSeries_ReadsBackItsAdditionalAndOptionalFields()
        TestCompany.Open()
        ' The series is found by alias and name rather than a fixed code, so the test follows
        ' whatever code the test company gave Purchase Main.
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'PURC' And Name = 'Main'").Fields("Code").Value)
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                ' Series nodes sit one level below the tree's roots, tagged alias-series, and only
                ' that level is searched.
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "PURC-Main")
                Dim OpenSeries As MethodInfo = GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                ' A series is opened through its node's click handler as a single left click; the
                ' same MethodInfo is reused below to switch series.
                OpenSeries.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                ' Both switches with two fields each, as their setup dialogs leave them in memory.
                F.txtAddFld.TextBox1.Text = "Y" : F.txtNoOptFld.TextBox1.Text = "2"
                With CybeVia.NewGlobalConstant.ConfVoucherSeries
                    .udtMasterConfigAddFld.NoofAddFld = "2" : .udtMasterConfigAddFld.SetCountSrNo = "No Where" : .udtMasterConfigAddFld.DefOperatorValue = "+"
                    ' Each array has a third slot left Nothing while the count says 2, so the
                    ' read-back below looks only at the first two rows.
                    .udtMasterConfigAddFld.AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.SrNo = 1, .Caption = "Driver", .CharSize = 15, .ValueThrough = "No Where"},
                                                      New ConfigurationInfo.udtMConfigAddFldRowSet With {.SrNo = 2, .Caption = "Bags", .CharSize = 15, .PickItemInfo = True, .ValueThrough = "Main Qty"}, Nothing}
                    .udtMasterOptionalFld = {New ConfigurationInfo.udtVchOptFldRow With {.SrNo = 1, .Caption = "Lorry No", .Type = 1, .MasterTypecode = 1021},
                                             New ConfigurationInfo.udtVchOptFldRow With {.SrNo = 2, .Caption = "Gate", .Type = 2, .Decimals = "2", .MasterTypecode = 1022}, Nothing}
                End With
                ' Any modal form the save opens would block this synchronous handler call; the
                ' timer closes each one within about 200 ms so the call returns.
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               If Open.Modal Then Open.Close()
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
                ' Opened again over another open series, it shows its own switches.
                Dim Other As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SLRT-Main")
                ' Opening Sales Return Main first puts another series' values on the screen, so
                ' the check after reopening Purchase Main shows its switches were loaded again
                ' rather than left from before.
                OpenSeries.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Other, MouseButtons.Left, 1, 0, 0)})
                OpenSeries.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                Assert.Equal({"Y", "2"}, {F.txtAddFld.TextBox1.Text, F.txtNoOptFld.TextBox1.Text})
            End Using
            ' A series never given additional fields has 0 of them, as the sale compares the count.
            Assert.Equal("0", GlobalConstant.C_Config.LoadVoucherSeriesConfig(CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SLRT' And Name = 'Main'").Fields("Code").Value), "").udtMasterConfigAddFld.NoofAddFld)
            ' This is read after the form is disposed, through the loader the vouchers use.
            Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
            Assert.True(Ser.AddFld)
            Assert.Equal({"2", "No Where", "+"}, {Ser.udtMasterConfigAddFld.NoofAddFld, Ser.udtMasterConfigAddFld.SetCountSrNo, Ser.udtMasterConfigAddFld.DefOperatorValue})
            Assert.Equal({"Driver", "Bags"}, Ser.udtMasterConfigAddFld.AFields.Take(2).Select(Function(R) R.Caption))
            Assert.Equal("Main Qty", CStr(Ser.udtMasterConfigAddFld.AFields(1).ValueThrough))
            Assert.True(Ser.udtMasterConfigAddFld.AFields(1).PickItemInfo)
            ' The count comes back as a Double.
            Assert.Equal(2.0, Ser.OptFld)
            Assert.Equal({"Lorry No", "Gate"}, Ser.udtMasterOptionalFld.Take(2).Select(Function(R) R.Caption))
            ' Type and MasterTypecode come back as numbers and Decimals as text, so all three are
            ' compared as Doubles, Decimals through Val: Gate was given type 2, list 1022 and 2
            ' decimals.
            Assert.Equal({2.0, 1022.0, 2.0}, {Ser.udtMasterOptionalFld(1).Type, CDbl(Ser.udtMasterOptionalFld(1).MasterTypecode), Val(Ser.udtMasterOptionalFld(1).Decimals)})
        Finally
            ' Puts the shared Purchase Main series back for the other tests: the SeriesConfig2
            ' flag, V14 in Master1 as the other series tests also leave it, and the saved grid
            ' layouts of both setups.
            TestCompany.Exec("Update SeriesConfig2 Set b1 = 0 Where Code = " & Code)
            TestCompany.Exec("Update Master1 Set V14 = 0 Where Code = " & Code)
            TestCompany.Exec("Delete From GridSetting Where GridID In ('ItemAddFld', 'VchOptFld') And MasterCode = " & Code)
        End Try
    End Sub

    ' With notional inventory off, the first showing of Series Configuration hides Notional Field with Item and sets it N.
    <Fact>
    Public Sub NotionalOff_FirstShowing_SetsTheNotionalFieldN()
        TestCompany.Open()
        ' The flag is global to the whole run, so it is restored in Finally whatever the assertion
        ' does.
        Dim Was As Boolean = GlobalConstant.ConfInventoryVij.EnableNotional
        GlobalConstant.ConfInventoryVij.EnableNotional = False
        Try
            Using F As New CybeVia.frmConfigVoucher
                ' Set to Y before showing, so the assertion can only pass if the first showing
                ' itself changes it.
                F.txtNotionalField.TextBox1.Text = "Y"
                F.Show()
                ' The check runs on activation, which is raised here directly instead of waiting
                ' on focus.
                F.GetType().GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Assert.Equal("N", F.txtNotionalField.TextBox1.Text)
            End Using
        Finally
            GlobalConstant.ConfInventoryVij.EnableNotional = Was
        End Try
    End Sub

    ' The optional field setup keeps each field's type as the voucher's optional field screen reads it (1 Text, 2 Numeric,
    ' 3 Date, 4 Y/N) and shows it again by its name.
    <Fact>
    Public Sub OptionalFieldSetup_KeepsEachFieldsType()
        ' One empty row means no field has a setup yet; the form's save fills this array.
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterOptionalFld = New ConfigurationInfo.udtVchOptFldRow(0) {}
        Using F As New CybeVia.frmConfigVoucherOF With {.NoOfOFLD = 2, .vchseries = "SALE"}
            F.Show()
            ' Each entry gives the grid row, then the values for cells 0 to 3: caption, type name,
            ' decimals and a fourth value.
            For Each R In {New Object() {0, "Lorry", "Text", "", "N"}, New Object() {1, "Gate", "Numeric", "2", ""}}
                For C As Integer = 0 To 3
                    F.KpGridW1.Grid.Rows(CInt(R(0))).Cells(C).Value = R(C + 1)
                Next
            Next
            GetType(CybeVia.frmConfigVoucherOF).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
        ' Type names are kept as numbers: Text becomes 1 and Numeric 2.
        Assert.Equal({1.0, 2.0}, CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterOptionalFld.Take(2).Select(Function(R) R.Type))
        ' A new form reads the numbers back from ConfVoucherSeries and must show them again as
        ' names.
        Using F As New CybeVia.frmConfigVoucherOF With {.NoOfOFLD = 2, .vchseries = "SALE"}
            F.Show()
            Assert.Equal({"Text", "Numeric"}, {F.KpGridW1.Grid.Rows(0).Cells(1).Value, F.KpGridW1.Grid.Rows(1).Cells(1).Value})
        End Using
    End Sub

    ' Voucher Grid Setting offers a series' saved additional field columns under the field names, as the series screen opens
    ' the series after a restart (the setup dialog not opened), and a column added is captioned by its field's name and
    ' typed in the voucher (Semi-Variable).
    <Fact>
    Public Sub GridSetting_OffersTheAdditionalFieldsByTheirNames()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
        Dim Saved As New ConfigurationInfo.udtVoucherSeriesConfig With {.AddFld = True}
        ' The count is kept as text.
        Saved.udtMasterConfigAddFld.NoofAddFld = "2"
        Saved.udtMasterConfigAddFld.AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.SrNo = 1, .Caption = "Driver", .CharSize = 15},
                                               New ConfigurationInfo.udtMConfigAddFldRowSet With {.SrNo = 2, .Caption = "Bags", .CharSize = 15}}
        GlobalConstant.C_Config.SaveSeriesAddOptFld(Code, Saved)
        ' A fresh session: nothing of the setup in memory.
        GlobalConstant.udtMasterConfigAddFld = Nothing
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SALE-Main")
                ' Opening the series on the configuration screen is what brings its saved fields
                ' back into memory before the grid setting dialog reads them.
                GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                Using G As New CybeVia.frmConfigGridSetting4 With {.tmpSeriesCode = Code, .tmpItemAddFld = True}
                    G.Show()
                    ' Bags in the list shows it is built from the saved captions; Driver is then
                    ' added as a column.
                    Assert.Contains("Bags", G.ListBox1.Items.Cast(Of Object).Select(Function(I) CStr(I)))
                    G.ListBox1.SelectedItem = "Driver"
                    G.Button3.PerformClick()
                    ' Driver is field 1, so its column is tagged GrdTag_ItemAddFld1; cell 0 holds
                    ' its caption and cell 5 its entry type.
                    Dim Row As DataGridViewRow = G.KpGridV2.Grid.Rows.Cast(Of DataGridViewRow)().First(Function(R) CStr(R.Tag) = "GrdTag_ItemAddFld1")
                    Assert.Equal({"Driver", "Semi-Variable"}, {CStr(Row.Cells(0).Value), CStr(Row.Cells(5).Value)})
                End Using
            End Using
        Finally
            TestCompany.Exec("Update SeriesConfig2 Set b1 = 0 Where Code = " & Code)
            ' Nulls T81 to T90 of the series row with the flag and grid layout, so the shared
            ' Sales Main series has no additional fields when other tests open it.
            TestCompany.Exec("Update Master1 Set T81 = Null, T82 = Null, T83 = Null, T84 = Null, T85 = Null, T86 = Null, T87 = Null, T88 = Null, T89 = Null, T90 = Null Where Code = " & Code)
            TestCompany.Exec("Delete From GridSetting Where GridID = 'ItemAddFld' And MasterCode = " & Code)
        End Try
    End Sub
    ' A letter typed on a list cell of the setup grids picks its entry, which Enter stores: "d" on an optional field's type
    ' gives Date, "n" on an additional field's pick-item cell gives N.
    <Fact>
    Public Sub SetupGrids_ATypedLetterPicksItsEntry()
        ' The list control's key handler is private, so Enter is given to each of the two lists by
        ' invoking it directly.
        Dim Enter As MethodInfo = GetType(CybeVia.KPListDefault).GetMethod("TextBox1_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        ' After the reset, a one-row array gives the form an empty optional field table to start
        ' from.
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterOptionalFld = New ConfigurationInfo.udtVchOptFldRow(0) {}
        Using F As New CybeVia.frmConfigVoucherOF With {.NoOfOFLD = 1, .vchseries = "SALE"}
            FormKeys.Show(F)
            ' Column 1 is the type cell of this grid.
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(1)
            ' The key press handler passes the typed letter on to the type list, where d reaches
            ' Date.
            GetType(CybeVia.frmConfigVoucherOF).GetMethod("KpGridW1_RowColKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.KpGridW1, New KeyPressEventArgs("d"c)})
            ' The condition is already met; the call is there so the keys the cell sent on are
            ' handled before Enter is raised.
            FormKeys.WaitFor(Function() True, "the keys the type cell sent on")
            ' Enter on the list writes its picked entry into the grid's current cell.
            Enter.Invoke(F.ListType, {F.ListType.TextBox1, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("Date", CStr(F.KpGridW1.Grid.Rows(0).Cells(1).Value))
        End Using
        Using F As New CybeVia.frmAddFldConfig
            FormKeys.Show(F)
            ' Column 1 of this grid is the pick-item cell; n reaches N in ListYesNo.
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(0).Cells(1)
            GetType(CybeVia.frmAddFldConfig).GetMethod("KpGridV1_RowColKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.KpGridV1, New KeyPressEventArgs("n"c)})
            FormKeys.WaitFor(Function() True, "the keys the pick-item cell sent on")
            Enter.Invoke(F.ListYesNo, {F.ListYesNo.TextBox1, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("N", CStr(F.KpGridV1.Grid.Rows(0).Cells(1).Value))
        End Using
    End Sub
    ' In the additional field setup, Enter on a field's last column goes on to the next field's caption.
    <Fact>
    Public Sub AddFldSetup_EnterOnTheLastColumnGoesToTheNextCaption()
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld = "2"
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Driver", .ValueThrough = "No Where"},
                                                                                   New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Bags", .ValueThrough = "No Where"}}
        Using F As New CybeVia.frmAddFldConfig
            F.Show()
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(0).Cells(2)
            ' DataGridView.OnKeyDown is protected, so it is invoked to send Enter through the grid
            ' as a real key would, from column 2, the last column of a field's row.
            GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.KpGridV1.Grid, {New KeyEventArgs(Keys.Enter)})
            ' Row 1, column 0 is the second field's caption.
            Assert.Equal({1, 0}, {F.KpGridV1.Grid.CurrentCell.RowIndex, F.KpGridV1.Grid.CurrentCell.ColumnIndex})
        End Using
    End Sub

    ' A formula naming, in lower case, a field that takes no item data (line 2, Pick Item N) is refused like L2.
    <Fact>
    Public Sub AddFldSetup_LowerCaseFormulaOnAFieldWithoutItemData_IsRefused()
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld = "2"
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Length", .PickItemInfo = True, .ValueThrough = "No Where"},
                                                                                   New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Colour", .PickItemInfo = False, .ValueThrough = "No Where"}}
        Dim Msgs As New List(Of String)
        ' Every frmMsgOk text is collected and the form closed, so the save call returns and the
        ' messages can be counted.
        Using F As New CybeVia.frmAddFldConfig, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            ' The formula box is shown and switched on with Y so that the save checks the formula.
            F.txtSpcFormula.Visible = True : F.txtSpcFormula.TextBox1.Text = "Y"
            F.txtFormula.TextBox1.Text = "l2"
            ' The sender is the save button itself, as a real click gives.
            GetType(CybeVia.frmAddFldConfig).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.cmdSave, EventArgs.Empty})
        End Using
        ' One message means the save raised only the refusal.
        Assert.Equal(1, Msgs.Count)
        Assert.StartsWith("Only Line Number [ L1 ]", Msgs(0))
    End Sub
End Class
