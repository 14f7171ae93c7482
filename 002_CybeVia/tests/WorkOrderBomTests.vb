Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports Xunit

' A Single Item work order filled from a process BOM and its quantity through FrmWorkOrder's own handlers, on the shared
' test company.
Public Class WorkOrderBomTests
    Private Shared Function Run(ByVal F As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return F.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Function

    Private Shared Function Lines(ByVal F As CybeVia.FrmWorkOrder) As String()
        Return Enumerable.Range(0, 3).Select(Function(i) CStr(F.KpGridW1.Grid.Rows(i).Cells(0).Value & "/" & F.KpGridW1.Grid.Rows(i).Cells(2).Value & "/" & F.KpGridW1.Grid.Rows(i).Cells(4).Value & "/" & F.KpGridW1.Grid.Rows(i).Cells(8).Value)).ToArray()
    End Function

    <Fact>
    Public Sub SingleItem_TheBomLinesForTheQuantity_KeptOnReopen()
        TestCompany.Open()
        ' Shirt, per 1: Cutting takes 2 of cloth in, Stitching gives the shirt out; for 10 shirts 20 of cloth and 10 shirts.
        Dim Unit As Double = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        For Each N As String In {"WOB Shirt", "WOB Cloth"}
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = N, .MCName = 201, .MainUnit = Unit}, Nothing, Nothing)
        Next
        For Each P As String In {"WOB Cutting", "WOB Stitching"}
            MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = P, .PrintName = P, .AliasName = ""}, 206)
        Next
        Dim C As Func(Of String, Integer, Long) = Function(N, T) GlobalConstant.C_MS.MasterName2Code(N, T, 0)
        Dim Bom As New MasterConfig.udtMasterProcessBOM With {.Name = "WOB Shirt BOM", .AliasName = "", .ItemProduce = C("WOB Shirt", 6), .Qty = "1", .Unit = Unit}
        Bom.udtGridDetails = {New MasterConfig.udtGridDetailsRow With {.SrNo = 1, .ProcessCode = C("WOB Cutting", 206), .ModeType = "Input Goods", .ItemCode = C("WOB Cloth", 6), .Qty = 2},
                              New MasterConfig.udtGridDetailsRow With {.SrNo = 2, .ProcessCode = C("WOB Stitching", 206), .ModeType = "Output Goods", .ItemCode = C("WOB Shirt", 6), .Qty = 1}}
        MasterConfig.SetProcessBOMMaster(Bom)
        Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = Series}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 6)
        F.txtVchNo.TextBox1.Text = "WOB1"
        F.txtProcessBom.TextBox1.Text = "WOB Shirt BOM" : F.txtBomQty.TextBox1.Text = "10"
        Run(F, "txtBomQty_Text_Validate", F.txtBomQty)
        Dim Expected As String() = {"WOB Cloth/WOB Cutting/Input Goods/20", "WOB Shirt/WOB Stitching/Output Goods/10", "///"}
        Assert.Equal(Expected, Lines(F))
        Run(F, "LoadDataFromInsertGrid", 1000)
        Dim Vch As Long = Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        ' Reopened: Single Item (the choice the header keeps), the same BOM and lines.
        Assert.Equal("Single Item", CStr(TestCompany.Rows("Select t1 from Tran1 where vchcode = " & Vch).Fields("t1").Value))
        F = New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = Series, .ModVchCode = Vch}
        F.Show()
        Assert.Equal({"Single Item", "WOB Shirt BOM"}, {F.txtType.TextControl, F.txtProcessBom.TextBox1.Text})
        Assert.Equal(Expected, Lines(F))
        F.Close() : F.Dispose()
    End Sub

    ' The work order's pending-order picker filtered on Pen. Qty. starting with 5 lists the pending line of 5.
    <Fact>
    Public Sub PendingOrderPicker_PenQtyStartingFilter_ListsThePendingLine()
        TestCompany.Open()
        GlobalConstant.KP_Query("Delete from tempPendingRefDet", 2)
        GlobalConstant.KP_Query("Insert into tempPendingRefDet (refcode, srno, vchcode, itemsrno, refno, itemname, partyname, pendingqty, v6, dated, duedate) values (?, 0, ?, 1, ?, ?, ?, ?, 0, ?, ?)", 2, 1, 1, 1, "WOF Item", "", 5, New Date(2024, 4, 10), New Date(2024, 4, 20))
        Using F As New CybeVia.FrmPendingOrderWO
            Run(F, "LoadPurchaseOrderVchfltr", "Pen. Qty.", "Starting", "5")
            Assert.Equal(1, F.MastList.Items.Count)
        End Using
    End Sub

    ' The BOM's parameter split: Enter at the last column of its last row, the quantities short of the line's and then
    ' making it up, stays on that row.
    <Fact>
    Public Sub ParameterSplit_EnterOnTheLastRow_StaysOnIt()
        TestCompany.Open()
        Dim Unit As Double = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "WBP Shirt", .MCName = 201, .MainUnit = Unit}, Nothing, Nothing)
        Dim Item As Long = GlobalConstant.C_MS.MasterName2Code("WBP Shirt", 6, 0)
        Using F As New CybeVia.frmWorkorderBomParam With {.FormID = "WBP", .MainQty = 10, .ItemMasterCode = Item, .ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(Item),
                                                         .ModifyCode = -7, .GridNo = -1, .VchNo = "WBP1", .ItemName = "WBP Shirt", .ProcessName = "", .MCName = "", .BINName = ""}
            F.Show()
            Dim G As Windows.Forms.DataGridView = F.KpGridW1.Grid
            Dim Last As Windows.Forms.DataGridViewRow = G.Rows(G.RowCount - 1)
            For Each Qty As String In {"4.00", "10.00"}
                Last.Cells(7).Value = Qty
                Run(F, "RecalculateGrid")
                G.CurrentCell = Last.Cells(7)
                Run(F, "KpGridW1_RowColEnter", G, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Enter))
                Assert.Equal(Last.Index, G.CurrentRow.Index)
            Next
        End Using
    End Sub
End Class
