Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Administration > Bulk Updation from its menu entry: the items picked are an item GROUP, and Set Critical Levels Y run on
' the bulk screen then opened is set (B15) on that group's item, not on an item outside the group.
Public Class BulkUpdationTests
    <Fact>
    Public Sub BulkUpdation_OnAnItemGroup_SetsOnlyThatGroupsItems()
        TestCompany.Open()
        Dim Grp As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "Bulk Grp", .PrintName = "Bulk Grp", .AliasName = ""}, 5)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Bulk In", .MCName = 201, .UnderGrp = Grp}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Bulk Out", .MCName = 201}, Nothing, Nothing)
        Dim Ran As Boolean = False
        ' Each screen the menu opens is answered as a user would: range and group, feature and OK, Yes, then closed; a
        ' button's work runs after the tick, whose timer then answers the screens it opens.
        Using T As New Timer With {.Interval = 300}
            AddHandler T.Tick, Sub()
                                   Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                                   If TypeOf Top Is CybeVia.frmBulkItemFeatureUpdate Then
                                       Dim Pick As CybeVia.frmBulkItemFeatureUpdate = Top
                                       Pick.txtItemRange.TextBox1.Text = "GROUP" : Pick.txtItemGrp.TextBox1.Text = "Bulk Grp" : Pick.BeginInvoke(New MethodInvoker(AddressOf Pick.cmdOk.PerformClick))
                                   ElseIf TypeOf Top Is CybeVia.frmBulkItemFeature AndAlso Not Ran Then
                                       Dim Bulk As CybeVia.frmBulkItemFeature = Top
                                       Ran = True
                                       Bulk.KpListDefault1.TextBox1.Text = "Set Critical Levels" : Bulk.txtSetCritical.TextBox1.Text = "Y" : Bulk.BeginInvoke(New MethodInvoker(AddressOf Bulk.Button1.PerformClick))
                                   ElseIf TypeOf Top Is CybeVia.frmMsgYesNoCancel Then
                                       CType(Top, CybeVia.frmMsgYesNoCancel).cmdYes.PerformClick()
                                   ElseIf Top IsNot Nothing Then
                                       Top.Close()
                                   End If
                               End Sub
            T.Start()
            CybeVia.MainMenuModule.AdminEnterClick("BulkUpdation")
        End Using
        Assert.True(Ran)
        Assert.True(CBool(TestCompany.Rows("Select B15 from Master1 where Name = 'Bulk In'").Fields("B15").Value))
        Assert.False(CBool(TestCompany.Rows("Select B15 from Master1 where Name = 'Bulk Out'").Fields("B15").Value))
    End Sub

    ' Item Price Info by percentage with one price box left blank: the filled box raises its price (sale 200 + 10%) and the
    ' blank one leaves its price as it was.
    <Fact>
    Public Sub ItemPriceInfo_ByPercentage_ABlankBoxLeavesItsPrice()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Bulk Price", .MCName = 201}, Nothing, Nothing)
        TestCompany.Exec("Update Master1 set V19 = 200, V22 = 100 where Name = 'Bulk Price'")
        Using F As New CybeVia.frmBulkItemFeature With {.tmpfiltertype = "ONE", .tmpfilterNmae = "Bulk Price"}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(X) X.Modal AndAlso X.Visible)
                                   If TypeOf Top Is CybeVia.frmMsgYesNoCancel Then
                                       CType(Top, CybeVia.frmMsgYesNoCancel).cmdYes.PerformClick()
                                   ElseIf Top IsNot Nothing Then
                                       Top.Close()
                                   End If
                               End Sub
            T.Start()
            F.Show()
            F.KpListDefault1.TextBox1.Text = "Item Price Info" : F.RadioButton1.Checked = True
            F.txtSalePrice.TextBox1.Text = "10" : F.txtPurPrice.TextBox1.Text = ""
            GetType(CybeVia.frmBulkItemFeature).GetMethod("Button1_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Dim R As ADODB.Recordset = TestCompany.Rows("Select V19, V22 from Master1 where Name = 'Bulk Price'")
        Assert.Equal({220.0, 100.0}, {CDbl(R.Fields("V19").Value), CDbl(R.Fields("V22").Value)})
    End Sub
End Class
