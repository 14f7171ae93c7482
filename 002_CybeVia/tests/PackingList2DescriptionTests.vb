Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Miscellaneous Data Entry > Packing List on a series with an item description setup: a new voucher has the line slots the
' description box's Ok is copied into, and the line's working row takes the description typed for it (the save's T1).
Public Class PackingList2DescriptionTests
    <Fact>
    Public Sub NewVoucher_KeepsTheDescriptionTypedForALine()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLD Carton", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .tmpSeriescode = Series}
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_ItemName", Flags).GetValue(F))).Value = "PLD Carton"
            CybeVia.Module1.tmpUdtVchInfo(0).ItemDesc(0).DesciptionValue = "Red"   ' as the description box's Ok leaves it
            Dim Lines As Array = CType(F.GetType().GetField("vchData", Flags).GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails).GridInfo
            F.GetType().GetMethod("UpdateRowSetting", Flags).Invoke(F, {0, 0})
            Dim Desc1 As String = GlobalConstant.KP_Query("Select Desc1 From tran2 where FormID = ? and SrNo = 0", 2, F.GetType().GetField("FormID", Flags).GetValue(F)).Fields("Desc1").Value & ""
            Assert.Equal({"1000", "Red"}, {CStr(If(Lines Is Nothing, 0, Lines.Length)), Desc1})
        End Using
    End Sub

    ' Down puts the picked packing material on the next free line and clears the job fields; a second Down, for another
    ' material of the same job, finds the price cleared and fills its line with no value instead of stopping.
    <Fact>
    Public Sub SecondDown_FillsTheNextLineAfterTheJobFieldsWereCleared()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLD Box", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLD Bag", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLD Yarn", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .tmpSeriescode = Series}
            F.Show()
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            ' The job card's fields as callJob fills them.
            F.txtItemCode.Text = GlobalConstant.C_MS.MasterName2Code("PLD Yarn", 6).ToString() : F.txtPrice.Text = "25"
            F.txtNetWt.TextBox1.Text = "10.00" : F.txtGrossWt.TextBox1.Text = "10.00" : F.txtNOC.TextBox1.Text = "1.00" : F.txtTWt.TextBox1.Text = "0.00"
            For Each Material As String In {"PLD Box", "PLD Bag"}
                F.ListPackMaterial.ListBox1.Items.Clear() : F.ListPackMaterial.ListBox1.Items.Add(Material) : F.ListPackMaterial.ListBox1.SelectedIndex = 0
                F.GetType().GetMethod("cmdDown_Click", Flags).Invoke(F, {F.cmdDown, EventArgs.Empty})
            Next
            Dim Line = Function(R As Integer) CStr(F.KpGridW1.Grid.Rows(R).Cells(Tag("GrdTag_ItemName")).Value) & "/" & Val(F.KpGridW1.Grid.Rows(R).Cells(Tag("GrdTag_Value")).Value & "")
            Assert.Equal({"PLD Box/250", "PLD Bag/0"}, {Line(0), Line(1)})
        End Using
    End Sub
End Class
