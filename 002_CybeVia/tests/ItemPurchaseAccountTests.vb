Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Purchase > Add: an item with Specify Purchase Account Y, Here N asks its line's account on entry (Item Account), and
' the line posts to the account chosen there; the other line posts to the purchase type's account.
Public Class ItemPurchaseAccountTests
    <Fact>
    Public Sub PurchaseAccountAskedOnEntry_TakesItsLine()
        TestCompany.Open()
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "IPA Feed Purchase", .UnderGrp = 126})
        Dim Feed As Long = GlobalConstant.C_MS.MasterName2Code("IPA Feed Purchase", 2, 0)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "IPA Cattle Feed", .MCName = 201, .SpcPurcAccYesNo = True}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "IPA Oil Cake", .MCName = 201}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 2, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 2)}
        Dim Company As CybeVia.NewGlobalConstant.udtCompanyInfo = CybeVia.NewGlobalConstant.CompanyInfoIxdatix
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim Asked As Integer = 0
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                       If TypeOf Open Is CybeVia.frmVchItemAccPost Then Asked += 1 : CybeVia.GlobalVariables.tmpItemPostAccCode = Feed
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                F.Show()
                F.txtParty.TextBox1.Text = "Cash" : F.txtSaleType.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(1205)
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1205, 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                For Each L In {New Object() {0, "IPA Cattle Feed", "4", "50"}, New Object() {1, "IPA Oil Cake", "2", "150"}}
                    Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(L(0))
                    F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_ItmName"))
                    F.ListMasters.LBI.ListBox1.Items.Clear() : F.ListMasters.LBI.ListBox1.Items.Add(L(1)) : F.ListMasters.LBI.ListBox1.SelectedIndex = 0
                    CType(F.GetType().GetMethod("ListMasters_KeyDown_Task_Async", Flags).Invoke(F, {F.ListMasters, New KeyEventArgs(Keys.Enter)}), Threading.Tasks.Task).Wait()
                    For Each C In {New Object() {"GrdTag_Qty", L(2)}, New Object() {"GrdTag_ListPriceAllUnit", L(3)}}
                        F.KpGridW1.Grid.Columns(Tag(C(0))).Visible = True
                        F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag(C(0)))
                        F.txtNumber.TextBox1.Text = C(1)
                        F.GetType().GetMethod("KpGridW1_RowColEnter", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
                    Next
                Next
                F.GetType().GetMethod("SaveInvVch", Flags).Invoke(F, {False})
            Finally
                F.Close() : F.Dispose()
                CybeVia.NewGlobalConstant.CompanyInfoIxdatix = Company
            End Try
        End Using
        Dim Posted As ADODB.Recordset = TestCompany.Rows("Select Sum(Amount) As Amt From Tran2 Where TranType = 0 And MasterCode1 = " & Feed & " And VchCode = (Select Max(VchCode) From Tran1 Where VchType = 2)")
        Assert.Equal({1.0, 200.0}, {Asked, Val(Posted.Fields("Amt").Value & "")})
    End Sub

    ' The account name changed in Item Account and the dialog closed with its close label: the line takes the
    ' account now named.
    <Fact>
    Public Sub CloseLabel_TakesTheNamedAccount()
        TestCompany.Open()
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "IPA Grain Purchase", .UnderGrp = 126})
        Dim Grain As Long = GlobalConstant.C_MS.MasterName2Code("IPA Grain Purchase", 2, 0)
        CybeVia.GlobalVariables.tmpItemPostAccCode = GlobalConstant.C_MS.MasterName2Code("Cash", 2, 0)
        Using F As New CybeVia.frmVchItemAccPost
            F.Show()
            F.txtAccName.TextBox1.Text = "IPA Grain Purchase"
            F.GetType().GetMethod("lblClose_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.lblClose, EventArgs.Empty})
        End Using
        Assert.Equal(Grain, CybeVia.GlobalVariables.tmpItemPostAccCode)
    End Sub
End Class
