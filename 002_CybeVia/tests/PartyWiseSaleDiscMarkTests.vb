Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Administration > Party/Item Wise Sale Price, Discount and Markup (frmPartyWiseSaleDiscMark with VchType 9, as the
' menu opens it), on GALRAZO's shared test company.
Public Class PartyWiseSaleDiscMarkTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function PriceForm() As CybeVia.frmPartyWiseSaleDiscMark
        Dim F As New CybeVia.frmPartyWiseSaleDiscMark With {.tmpVchtype = 9}
        FormKeys.Show(F)
        Return F
    End Function

    Private Shared Sub Click(F As CybeVia.frmPartyWiseSaleDiscMark, Handler As String)
        GetType(CybeVia.frmPartyWiseSaleDiscMark).GetMethod(Handler, Flags).Invoke(F, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function ItemCode(Name As String) As Long
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Name, .MCName = 201}, Nothing, Nothing)
        Return CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Name & "'").Fields("Code").Value)
    End Function

    ' Party/Item Wise: a price saved with 05-04-2024 in the date box (day first, as the box shows dates) is stored under
    ' 5 April 2024.
    <Fact>
    Public Sub PartyItemPrice_IsStoredUnderTheDayFirstDate()
        TestCompany.Open()
        Dim Item As Long = ItemCode("PW Date Soap")
        Dim F As CybeVia.frmPartyWiseSaleDiscMark = PriceForm()
        F.txtTab1Date.TextBox1.Text = "05-04-2024"
        F.txtTab1Party.TextBox1.Text = "Cash"
        F.txtTab1Item.TextBox1.Text = "PW Date Soap"
        F.txtTab1MRP.TextBox1.Text = "15.00" : F.txtTab1SalePrice.TextBox1.Text = "12.00"
        Click(F, "cmdTab1Down_Click")
        F.Close() : F.Dispose()
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select Dated from PartyPriceStracture where VchType = 9 and Type = 1 and ItemCode = " & Item, 0)
        Assert.Equal(1, Rs.RecordCount)
        Assert.Equal(New Date(2024, 4, 5), CDate(Rs.Fields("Dated").Value).Date)
    End Sub

    ' Party/Item Parameter Wise: an item priced with only its first parameter in use, saved again with a new MRP,
    ' keeps one row, whose unused parameters are stored empty (as a sale's price lookup passes them).
    <Fact>
    Public Sub ParameterPrice_SavedTwice_UpdatesItsOneRow()
        TestCompany.Open()
        Dim Item As Long = ItemCode("PW Param Soap")
        Dim F As CybeVia.frmPartyWiseSaleDiscMark = PriceForm()
        F.TabControl1.SelectTab(4)
        For Each C As Control In New Control() {F.txtPara5Open2, F.txtPara5Open3, F.txtPara5Open4, F.txtPara5Open5, F.txtPara5Predine1, F.txtPara5Predine2, F.txtPara5Predine3, F.txtPara5Predine4, F.txtPara5Predine5}
            C.Visible = False
        Next
        F.txtPara5Open1.Visible = True
        F.txtTab5Party.TextBox1.Text = "Cash"
        F.txtTab5Item.TextBox1.Text = "PW Param Soap"
        For Each MRP As String In {"20.00", "21.00"}
            F.txtPara5Open1.TextBox1.Text = "Red"
            F.txtTab5MRP.TextBox1.Text = MRP : F.txtTab5SalePrice.TextBox1.Text = "18.00"
            Click(F, "Button9_Click")
        Next
        F.Close() : F.Dispose()
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * from PartyPriceStracture where VchType = 9 and Type = 5 and ItemCode = " & Item, 0)
        Assert.Equal(1, Rs.RecordCount)
        Assert.Equal(21.0, CDbl(Rs.Fields("MRP").Value))
        Assert.Equal({"Red", "", "", "", ""}, {1, 2, 3, 4, 5}.Select(Function(n) CStr(Rs.Fields("Parameter" & n).Value)).ToArray())
    End Sub

    ' Party Group/Item Parameter Wise: Enter in the price editor on the grid's last row and last column keeps the
    ' value and stays on that row.
    <Fact>
    Public Sub EnterInLastPriceCellOfLastRow_KeepsTheValue()
        TestCompany.Open()
        Dim F As CybeVia.frmPartyWiseSaleDiscMark = PriceForm()
        F.TabControl1.SelectTab(5)
        F.KpGridW6.Grid.RowCount = 1
        F.KpGridW6.Grid.CurrentCell = F.KpGridW6.Grid.Rows(0).Cells(9)
        F.txtNumber.TextBox1.Text = "5"
        GetType(CybeVia.frmPartyWiseSaleDiscMark).GetMethod("txtNumber_Text_KeyDown", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
        Assert.Equal("5.00", CStr(F.KpGridW6.Grid.Rows(0).Cells(9).Value))
        Assert.Equal(0, F.KpGridW6.Grid.CurrentCell.RowIndex)
        CybeVia.CompInfo.EnterKey_NotValid = False
        F.Close() : F.Dispose()
    End Sub
End Class
