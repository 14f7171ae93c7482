Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Packing List > Add on a series whose item description setup was never saved: Enter on a packing material picked from
' the list moves the line on to its Qty and keeps the list from sending its Tab after the Enter, which moved it on to Unit.
Public Class PackingMaterialPickTests
    <Fact>
    Public Sub SeriesWithoutDescriptionSetup_EnterOnThePickedMaterialStaysOnQty()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PMP Carton", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmVchPackingList With {.InventryVchtype = 35, .tmpSeriescode = Series}
            F.Show()
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItemName"))
            F.ListPackMaterial.Visible = True
            F.ListPackMaterial.ListBox1.Items.Add("PMP Carton") : F.ListPackMaterial.ListBox1.SelectedIndex = 0
            ' The name typed to reach the list clears the flag that a list's Enter elsewhere leaves set, as any key but Enter does.
            GlobalConstant.EnterkeyForDllProcess = False
            ' The Enter's key down as the list box takes it; its character follows and sends the Tab unless told not to.
            GetType(CybeVia.KPListBox).GetMethod("TextBox1_KeyDown", Flags).Invoke(F.ListPackMaterial, {F.ListPackMaterial.TextBox1, New KeyEventArgs(Keys.Enter)})
            Assert.Equal({"PMP Carton", Tag("GrdTag_MainQty").ToString(), "True"}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_ItemName")).Value), F.KpGridW1.Grid.CurrentCell.ColumnIndex.ToString(), F.ListPackMaterial.StopValidListAfterEnter.ToString()})
        End Using
    End Sub

    ' Enter in a line's number box on its last visible column wraps to the next line; the Qty typed is kept in the working
    ' row of the line it was typed on (the row the save reads), on both packing list forms.
    <Fact>
    Public Sub EnterOnTheLastVisibleColumnOfALine_KeepsItsQtyInThatLinesWorkingRow()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PMW Carton", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each F As Object In New Object() {New CybeVia.frmVchPackingList With {.InventryVchtype = 35, .tmpSeriescode = Series}, New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .tmpSeriescode = Series}}
            Using CType(F, Form)
                F.Show()
                Dim Field = Function(N As String) F.GetType().GetField(N, Flags).GetValue(F)
                Dim Ctl = Function(N As String) F.GetType().GetProperty(N, Flags).GetValue(F)
                Dim Grid As DataGridView = CType(Ctl("KpGridW1"), CybeVia.KPGridW).Grid
                Dim Qty As Integer = CInt(Field("GrdTag_MainQty"))
                For c As Integer = Qty + 1 To Grid.ColumnCount - 1 : Grid.Columns(c).Visible = False : Next
                Grid.Rows(0).Cells(CInt(Field("GrdTag_ItemName"))).Value = "PMW Carton"
                Grid.CurrentCell = Grid.Rows(0).Cells(Qty)
                CType(Ctl("txtNumber"), CybeVia.KPTextBox).TextBox1.Text = "7"
                F.GetType().GetMethod("txtNumber_Text_KeyDown", Flags).Invoke(F, {Ctl("txtNumber"), New KeyEventArgs(Keys.Enter)})
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select MainQty From tran2 where FormID = ? and SrNo = 0", 2, Field("FormID"))
                Assert.Equal({F.Name, "1", "7"}, {F.Name, Grid.CurrentCell.RowIndex.ToString(), If(Rs.EOF, "", Val(Rs.Fields("MainQty").Value & "").ToString())})
            End Using
        Next
    End Sub
End Class
