Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale of a series added in Series Configuration, with Print Sale Invoice After Saving on and its Configure (one format,
' prompt after saving) saved before the series itself, opens the print dialog for the saved sale in that format.
Public Class PrintAfterSaveTests
    <Fact>
    Public Sub AddedSeries_SaleSaved_OpensThePrintDialogOfItsSetup()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Print Pen", .MCName = 201}, Nothing, Nothing)
        ' Add Series under Sales, as the series tree's button does; the new series opened, Print Sale Invoice After Saving set Y,
        ' its Configure (opened by the Y) given one format, the sale's Standard, with prompt after saving, and the series saved.
        Dim Configured As Boolean = False
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Printed As Long = 0, FormatShown As String = ""
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                F.SeriesTV.SelectedNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().First(Function(N) CStr(N.Tag) = "SALE")
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                               If TypeOf Open Is CybeVia.frmVchSeries Then
                                                   If CType(Open, CybeVia.frmVchSeries).txtSeriesName.TextBox1.Text <> "" Then Continue For
                                                   CType(Open, CybeVia.frmVchSeries).txtSeriesName.TextBox1.Text = "Counter"
                                                   Open.BeginInvoke(New MethodInvoker(AddressOf CType(Open, CybeVia.frmVchSeries).cmdSave.PerformClick))
                                               ElseIf TypeOf Open Is CybeVia.frmConfigInvoice Then
                                                   Dim D As CybeVia.frmConfigInvoice = CType(Open, CybeVia.frmConfigInvoice)
                                                   D.txtNoofFormat.TextBox1.Text = "1" : D.txtFormat1.TextBox1.Text = "Standard" : D.txtPrintAfterSave1.TextBox1.Text = "Y"
                                                   Configured = True
                                                   D.cmdSave.PerformClick()
                                               Else
                                                   Open.Close()
                                               End If
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdAdd_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                    Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SALE-Counter")
                    GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                    F.txtPrintSalesInv.TextBox1.Text = "Y"
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
            End Using
            Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Counter", 9)
            Assert.True(Configured)
            Dim S As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = Series}
            Using T As New Timer With {.Interval = 200}
                ' The print dialog is noted and closed unprinted; any other dialog is closed.
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                           If TypeOf Open Is CybeVia.frmVchPrint Then Printed = CType(Open, CybeVia.frmVchPrint).VchCode : FormatShown = CType(Open, CybeVia.frmVchPrint).txtFormat.TextBox1.Text
                                           Open.Close()
                                       Next
                                   End Sub
                T.Start()
                Try
                    S.Show()
                    Dim FormID As String = CStr(S.GetType().GetField("FormID", Flags).GetValue(S))
                    GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, ItemName, MainQty, ListPriceMU, NetPriceAllUnit, NetAmt, CurrencyRate) values (?, 0, ?, 'Print Pen', 2, 10, 10, 20, 1)", 2, FormID, GlobalConstant.C_MS.MasterName2Code("Print Pen", 6, 0))
                    S.GetType().GetMethod("SaveInvVch", Flags).Invoke(S, {False})
                Finally
                    S.Close() : S.Dispose()
                End Try
            End Using
            Dim Saved As Long = CLng(TestCompany.Rows("Select Max(VchCode) From Tran1 Where VchType = 9 And SeriesCode = " & Series).Fields(0).Value)
            Assert.Equal(Saved, Printed)
            Assert.Equal("Standard", FormatShown)
        Finally
            Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Counter", 9)
            If Series > 0 Then
                Dim Sale As ADODB.Recordset = TestCompany.Rows("Select VchCode From Tran1 Where SeriesCode = " & Series)
                If Not Sale.EOF Then CybeVia.GlobalVariables.DeleteInvTransaction(CLng(Sale.Fields("VchCode").Value), False)
                For Each Table As String In {"GridSetting Where SeriesCode", "SeriesConfig Where Code", "SeriesConfig2 Where Code", "Master1 Where Code"}
                    TestCompany.Exec("Delete From " & Table & " = " & Series)
                Next
            End If
        End Try
    End Sub
End Class
