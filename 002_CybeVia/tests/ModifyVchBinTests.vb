Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A voucher opened for modification copies each line's stored bin allocation into the working table
' (LoadModify_InvGridInfo_MasterBinItem). On a machine whose decimal separator is a comma, a quantity of
' 2.5 is still copied as 2.5.
Public Class ModifyVchBinTests
    <Fact>
    Public Sub BinAllocationWithAFraction_OnACommaDecimalMachine_IsCopiedToTheWorkingTable()
        TestCompany.Open()
        TestCompany.Exec("Insert into MasterBinItem (vchcode, MCSrNo, SrNo, MasterCode, MasterCode1, MasterCode2, TargetBin, V1, V2, V3, V4, V5, V6) values (987001, 1, 1, 5, 201, 0, 0, 2.5, 0, 0, 250, 0, 250)")
        Dim Lines(0) As MasterStuctures.TranInvBodyDetails
        Lines(0).VchType = 2
        Dim Was As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            CybeVia.InventryModify.LoadModify_InvGridInfo_MasterBinItem(987001, 2, Lines, "BINDE", 1)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Was
            TestCompany.Exec("Delete from MasterBinItem where vchcode = 987001")
        End Try
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select V1, V6 from VchBinItem where FormID = 'BINDE'")
        Assert.False(Rs.EOF, "no bin row was copied")
        Assert.Equal(2.5, CDbl(Rs.Fields("V1").Value))
        Assert.Equal(250.0, CDbl(Rs.Fields("V6").Value))
    End Sub

    ' Bin Info: the quantity editor cleared and Enter pressed takes the line's quantity as 0.
    <Fact>
    Public Sub ClearedQuantity_OnEnter_IsTakenAsZero()
        TestCompany.Open()
        Using F As New CybeVia.frmVchBinInfo With {.FormID = "BINQ", .Vchtype = 2, .ItemMasterCode = 5, .MCCode = 201, .Dated = New Date(2024, 4, 10)}
            F.Show()
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(2)
            F.txtqty.TextBox1.Text = ""
            F.GetType().GetMethod("txtqty_Text_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {F.txtqty, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Enter)})
            Assert.Equal(GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal), F.KpGridW1.Grid.Rows(0).Cells(2).Value & "")
        End Using
    End Sub
End Class
