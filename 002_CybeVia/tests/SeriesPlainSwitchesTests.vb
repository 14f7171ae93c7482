' Checks that the sale series tagged SALE-Main keeps its switches and dialog setups through Series
' Configuration's save and shows them again. It also checks that the print and e-mail after saving
' dialogs show values written straight to SeriesConfig2 once the shared ConfVoucherSeries is
' cleared. Each test reads the series code from Master1 and drives private handlers by reflection,
' with a timer closing modal windows during saves. Touched columns or settings are put back in a
' Finally block. The last test only opens the grid setting screen and reads the list it offers.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration keeps a sale series' plain switches with the round off and zero value setups their dialogs leave,
' as the voucher forms read them (LoadVoucherSeriesConfig), and opens the series on them again.
Public Class SeriesPlainSwitchesTests
    <Fact>
    Public Sub SavedSwitches_ReadBackThroughTheSeriesSettings_AndShowAgain()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
        ' Fetched once because the same click loads the series before the edits and reloads it
        ' after the save.
        Dim Click As MethodInfo = GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' The other tests' sales on this series run on its switches as they were.
        Dim Before As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SALE-Main")
                Click.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                ' Each box gets a value that the read-back checks below look for; PrintSalesInv is
                ' set to N so one check covers a switch stored as off.
                F.txtSkipItem.TextBox1.Text = "Y" : F.txtAskSaveVch.TextBox1.Text = "Y" : F.txtItmDiscount.TextBox1.Text = "Y" : F.txtPrintSalesInv.TextBox1.Text = "N"
                F.txtDefVchDate.TextBox1.Text = "System Date"
                ' Auto Round off and Zero Value Validation with their setups, as their dialogs leave them in memory.
                F.txtAutoRound.TextBox1.Text = "Y" : F.txtZeroValidation.TextBox1.Text = "Y"
                ' The values 5 and True are what the checks after the save expect, so passing them
                ' shows the save took these setups from the shared structure.
                CybeVia.NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedNearest = 5
                CybeVia.NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid.ZeroItemMainPrice = True
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               ' Closing every modal form from the timer lets the
                                               ' synchronous save return even if it asks or reports
                                               ' something.
                                               If Open.Modal Then Open.Close()
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
                ' Reads through the same loader the voucher forms use, so the checks see what a
                ' voucher on this series would run on.
                Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "")
                ' And on Booleans evaluates every operand, so all five switches must read True for
                ' the check to pass.
                Assert.True(Ser.SkipItmQty And Ser.AskSaveVch And Ser.ItmDiscount And Ser.AutoRoundOff And Ser.ConfigZeroValidation)
                Assert.False(Ser.PrintSalesInv)
                ' Choosing System Date in the box is stored as 1 in VchDateSetting.
                Assert.Equal(1.0, Ser.VchDateSetting)
                Assert.Equal(5.0, Ser.udtVchudtVchRoundOffDetail.RoundedNearest)
                Assert.True(Ser.udtConfigZeroValid.ZeroItemMainPrice)
                ' Clicking the node again reloads the series into the screen, so the boxes below
                ' show what was kept rather than the edits typed earlier.
                Click.Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                Assert.Equal("Y", F.txtSkipItem.TextBox1.Text)
                Assert.Equal("N", F.txtPrintSalesInv.TextBox1.Text)
                Assert.Equal("System Date", F.txtDefVchDate.TextBox1.Text)
            End Using
        Finally
            ' Writes back the snapshot taken before the edits, so later tests see the series with
            ' its earlier switches.
            GlobalConstant.C_Config.SaveSeriesPlain(Code, Before)
        End Try
    End Sub

    ' The print after saving setup (frmConfigInvoice) of a series opened after a restart shows as saved, and its save keeps it.
    <Fact>
    Public Sub PrintAfterSavingSetup_ShowsAgainAfterARestart_AndItsSaveKeepsIt()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
        Dim Row As String = "Select v1, v2, v7, B7, B17 From SeriesConfig2 Where Code = " & Code
        ' Each field is read by position with its own query; the five values feed the restore in
        ' the Finally block.
        Dim Before As Object() = Enumerable.Range(0, 5).Select(Function(I) TestCompany.Rows(Row).Fields(I).Value).ToArray()
        ' One format (the seeded one), 2 copies by default, prompt after saving, as the dialog saved them; nothing of it in memory.
        TestCompany.Exec("Update SeriesConfig2 Set v7 = 2, B7 = -1, B17 = -1 Where Code = " & Code)
        ' Clearing the shared setup makes the dialog below load from the table, as it would after
        ' a restart.
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SALE-Main")
                GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                ' The series code and type are handed over before Show, so the dialog's load finds
                ' the series.
                Using D As New CybeVia.frmConfigInvoice With {.ModifyVchcode = Code, .vchseries = "SALE"}
                    D.Show()
                    ' v7 = 2 shows as 2 copies, and the two switches written as -1 show as Y.
                    Assert.Equal({"1", "Y", "Y", "2"}, {D.txtNoofFormat.TextBox1.Text, D.txtPrintAfterSave1.TextBox1.Text, D.txtDefCopies1.TextBox1.Text, D.txtNumCopies1.TextBox1.Text})
                    Assert.NotEqual("", D.txtFormat1.TextBox1.Text)
                    D.cmdSave.PerformClick()
                End Using
            End Using
            Dim Kept As ADODB.Recordset = TestCompany.Rows(Row)
            ' v1 must come out as 1 (the single format), v2 as it was before and v7 as 2, so the
            ' dialog's save wrote back what it showed.
            Assert.Equal({1.0, CDbl(Before(1)), 2.0}, {CDbl(Kept.Fields(0).Value), CDbl(Kept.Fields(1).Value), CDbl(Kept.Fields(2).Value)})
            Assert.True(CBool(Kept.Fields(3).Value) And CBool(Kept.Fields(4).Value))
        Finally
            ' Null and DBNull become the SQL word Null; any other value goes through CDbl, so a
            ' Boolean True is written as -1.
            Dim SqlOf As Func(Of Object, String) = Function(V) If(V Is Nothing OrElse IsDBNull(V), "Null", CStr(CDbl(V)))
            TestCompany.Exec("Update SeriesConfig2 Set v1 = " & SqlOf(Before(0)) & ", v2 = " & SqlOf(Before(1)) & ", v7 = " & SqlOf(Before(2)) & ", B7 = " & SqlOf(Before(3)) & ", B17 = " & SqlOf(Before(4)) & " Where Code = " & Code)
        End Try
    End Sub

    ' The e-mail after saving setup (frmConfigEmail) of a series opened after a restart shows as saved.
    <Fact>
    Public Sub EMailAfterSavingSetup_ShowsAgainAfterARestart()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
        Dim Row As String = "Select v12, v13, b21 From SeriesConfig2 Where Code = " & Code
        Dim Before As Object() = Enumerable.Range(0, 3).Select(Function(I) TestCompany.Rows(Row).Fields(I).Value).ToArray()
        ' One format (the seeded print format), prompt after saving, as the dialog saved them; nothing of it in memory.
        TestCompany.Exec("Update SeriesConfig2 Set v12 = 1, v13 = v2, b21 = -1 Where Code = " & Code)
        ' As in the print test, clearing the shared setup makes the e-mail dialog read
        ' SeriesConfig2 itself.
        CybeVia.NewGlobalConstant.ConfVoucherSeries = Nothing
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SALE-Main")
                GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                Using D As New CybeVia.frmConfigEmail With {.ModifyVchcode = Code, .vchseries = "SALE"}
                    D.Show()
                    ' One format and Y for the prompt match v12 = 1 and b21 = -1 written above.
                    Assert.Equal({"1", "Y"}, {D.txtNoofFormat.TextBox1.Text, D.txtPromtEMail1.TextBox1.Text})
                    Assert.NotEqual("", D.txtFormat1.TextBox1.Text)
                End Using
            End Using
        Finally
            Dim SqlOf As Func(Of Object, String) = Function(V) If(V Is Nothing OrElse IsDBNull(V), "Null", CStr(CDbl(V)))
            ' Puts the three columns back from the snapshot, Nulls included, whether or not the
            ' checks passed.
            TestCompany.Exec("Update SeriesConfig2 Set v12 = " & SqlOf(Before(0)) & ", v13 = " & SqlOf(Before(1)) & ", b21 = " & SqlOf(Before(2)) & " Where Code = " & Code)
        End Try
    End Sub

    ' The grid setting of a series with Item-wise Discount on the company's default discount structure offers its step.
    <Fact>
    Public Sub GridSetting_WithItemDiscountOnTheDefaultStructure_OffersItsStep()
        TestCompany.Open()
        Using G As New CybeVia.frmConfigGridSetting4
            G.tmpSeriesCode = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
            ' Both values are set before Show, so the screen's load sees Item-wise Discount on
            ' with this discount structure.
            G.tmpItemDisc = True : G.tmpItemDis_Acc = 501
            G.Show()
            ' Items are compared as strings, so the step is found by its tag name among what
            ' ListBox2 offers.
            Assert.Contains("GrdTag_Discount1", G.ListBox2.Items.Cast(Of Object).Select(Function(I) CStr(I)))
        End Using
    End Sub
End Class
