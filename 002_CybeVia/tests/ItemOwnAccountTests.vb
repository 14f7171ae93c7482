Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add: the line of an item whose own sales account is specified in its master (Specify Sales Account Y, Here
' Y) posts to that account; the other line posts to the sale type's account.
Public Class ItemOwnAccountTests
    <Fact>
    Public Sub ItemsOwnSalesAccount_TakesItsLine()
        TestCompany.Open()
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "IOA Bran Sales", .UnderGrp = 127})
        Dim Bran As Long = GlobalConstant.C_MS.MasterName2Code("IOA Bran Sales", 2, 0)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "IOA Salt Lick", .MCName = 201, .SpcSalesAccYesNo = True, .SpcSalesAcc = True, .SalesAccName = CStr(Bran)}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "IOA Wheat Bran", .MCName = 201}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
        Dim Company As CybeVia.NewGlobalConstant.udtCompanyInfo = CybeVia.NewGlobalConstant.CompanyInfoIxdatix
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.txtParty.TextBox1.Text = "Cash" : F.txtSaleType.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(1183)
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1183, 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                For Each L In {New Object() {0, "IOA Salt Lick", "4", "50"}, New Object() {1, "IOA Wheat Bran", "2", "150"}}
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
        Dim Posted As ADODB.Recordset = TestCompany.Rows("Select Sum(Amount) As Amt From Tran2 Where TranType = 0 And MasterCode1 = " & Bran & " And VchCode = (Select Max(VchCode) From Tran1 Where VchType = 9)")
        Assert.Equal(-200.0, Val(Posted.Fields("Amt").Value & ""))
    End Sub
End Class
