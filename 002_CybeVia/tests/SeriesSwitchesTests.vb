Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration keeps Specify Ending No. and Maintain Book No.: a series opens with each switch as its kept ending
' number and book size show, and the save keeps those only with the switch on; it keeps Item-wise Description and its lines too.
Public Class SeriesSwitchesTests
    <Fact>
    Public Sub OpenedSeries_ShowsItsSwitches_AndTheSaveKeepsThem()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'PRRT' And Name = 'Main'").Fields("Code").Value)
        TestCompany.Exec("Update Master1 Set V3 = 0, V10 = 300, V12 = 0, V13 = 0 Where Code = " & Code)
        Using F As New CybeVia.frmConfigVoucher
            F.Show()
            Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "PRRT-Main")
            GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
            Assert.Equal("Y", F.txtSpcEnding.TextBox1.Text)
            Assert.Equal("N", F.txtMaintainBook.TextBox1.Text)
            F.txtSpcEnding.TextBox1.Text = "N" : F.txtMaintainBook.TextBox1.Text = "Y" : F.txtBookSize.TextBox1.Text = "25"
            ' Item-wise Description with one line, as its setup dialog leaves it in memory.
            F.txtItmDesc.TextBox1.Text = "Y"
            CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld = "1"
            CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.SrNo = 1, .Caption = "Shade"}, Nothing}
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Open.Modal Then Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
        End Using
        Dim After As ADODB.Recordset = TestCompany.Rows("Select V10, V12 From Master1 Where Code = " & Code)
        Assert.Equal(0.0, CDbl(After.Fields("V10").Value))
        Assert.Equal(25.0, CDbl(After.Fields("V12").Value))
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
        Assert.True(Ser.ItmDescription)
        Assert.Equal("1", Ser.udtMasterConfigDesFld.NoofAddFld)
        Assert.Equal("Shade", Ser.udtMasterConfigDesFld.AFields(0).Caption)
    End Sub

    ' The description setup by keyboard: Enter on the second line's caption keeps it, and Enter on a Y/N cell leaves
    ' the next caption's Enter free to move on to its Y/N cell.
    <Fact>
    Public Sub DescriptionSetup_EnterKeepsTheSecondCaption_AndTheYNEnterLeavesTheNextEnterFree()
        CompInfo.EnterKey_NotValid = False
        Using F As New CybeVia.frmConfigVchDesc2
            F.txtNoAddFld.TextBox1.Text = "2"
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(1).Cells(0)
            F.txtDescription.TextBox1.Text = "Size"
            GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.txtDescription.TextBox1, {New KeyEventArgs(Keys.Enter)})
            Assert.Equal("Size", CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(1).Caption)
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(1).Cells(1)
            GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.ListYesNo.TextBox1, {New KeyEventArgs(Keys.Enter)})
            Assert.False(CompInfo.EnterKey_NotValid)
        End Using
    End Sub

    ' The additional field setup by keyboard: it opens on a series without fields, and Enter on the second field's caption keeps it.
    <Fact>
    Public Sub AddFieldSetup_EnterKeepsTheSecondCaption()
        CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld = Nothing
        Using F As New CybeVia.frmAddFldConfig
            F.Show()
            Assert.Equal("1", F.txtNoAddFld.TextBox1.Text)
            F.txtNoAddFld.TextBox1.Text = "2"
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(1).Cells(0)
            F.txtDescription.TextBox1.Text = "Driver"
            GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.txtDescription.TextBox1, {New KeyEventArgs(Keys.Enter)})
            Assert.Equal("Driver", CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(1).Caption)
        End Using
    End Sub
    ' The description setup: Enter on a line's caption moves to its Y/N cell.
    <Fact>
    Public Sub DescriptionSetup_EnterOnACaption_MovesToItsYNCell()
        Using F As New CybeVia.frmConfigVchDesc2
            F.txtNoAddFld.TextBox1.Text = "2"
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(0).Cells(0)
            GetType(CybeVia.frmConfigVchDesc2).GetMethod("KpGridV1_RowColEnter2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing})
            Assert.Equal(1, F.KpGridV1.Grid.CurrentCell.ColumnIndex)
        End Using
    End Sub

    ' The description setup's Ok with two formulas: a formula on a line not flagged Y, or on a line past the grid while no
    ' line is flagged, is refused with a message; a right one is kept with both targets, after a move in the grid too.
    <Fact>
    Public Sub DescriptionSetup_Ok_RefusesLinesNotFlagged_AndKeepsBothTargets()
        With CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld
            .NoofAddFld = "2" : .SpcFormula = True : .NoofFormula = 2 : .ShowInItmMaster = False : .BlankDefValue = 0
            .AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Length", .PickItemInfo = True, .CharSize = 50},
                        New ConfigurationInfo.udtMConfigAddFldRowSet With {.Caption = "Shade", .PickItemInfo = False, .CharSize = 50}, Nothing}
            .FormulaString = "L1" : .FormulaStringThrough = "Main Qty" : .FormulaString2 = "L1*2" : .FormulaStringThrough2 = "Amount"
            .FormulaString3 = "" : .FormulaStringThrough3 = "No Where"
        End With
        Dim Told As Integer
        Using F As New CybeVia.frmConfigVchDesc2
            F.Show()
            Dim Ok As Action = Sub()
                                   Using T As New Timer With {.Interval = 200}
                                       AddHandler T.Tick, Sub()
                                                              For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                                  If Open.Modal Then Told += 1 : Open.Close()
                                                              Next
                                                          End Sub
                                       T.Start()
                                       GetType(CybeVia.frmConfigVchDesc2).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                                   End Using
                               End Sub
            F.txtFormula1.TextBox1.Text = "L2"
            Ok()
            Assert.Equal(1, Told)
            F.KpGridV1.Grid.Rows(0).Cells(1).Value = "N" : F.txtFormula1.TextBox1.Text = "L3"
            Ok()
            Assert.Equal(2, Told)
            F.KpGridV1.Grid.Rows(0).Cells(1).Value = "Y" : F.txtFormula1.TextBox1.Text = "L1"
            F.KpGridV1.Grid.CurrentCell = F.KpGridV1.Grid.Rows(0).Cells(1)
            GetType(CybeVia.frmConfigVchDesc2).GetMethod("KpGridV1_RowColEnter2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing})
            Ok()
            Assert.Equal(2, Told)
            Assert.True(F.IsDisposed)
        End Using
        With CybeVia.NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld
            Assert.Equal({"L1", "Main Qty", "L1*2", "Amount"}, {.FormulaString, .FormulaStringThrough, .FormulaString2, .FormulaStringThrough2})
        End With
    End Sub
End Class
