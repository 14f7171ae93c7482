Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The planning sheet (frmProductionPlanning) as the report filter opens it; its F4 - Create makes the vouchers of the rows
' with a quantity through the inventory voucher save, answered Yes.
Public Class ProductionPlanningTests
    <Fact>
    Public Sub MakeToStock_Create_MakesTheWorkOrderOfTheRowQuantity_PendingInTheSheet()
        Dim M As Long() = AdvanceReportTests.Masters("PlanWO")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        ' The sheet shows pending work orders where the company keeps them.
        Dim WorkOrders As Boolean = GlobalConstant.ConfInventoryVij.EnableWorkOrder
        GlobalConstant.ConfInventoryVij.EnableWorkOrder = True
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanWO Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Work Order", "N"}}
        Try
            F.Show()
            Dim Grid As DataGridView = F.KpGridW1.Grid
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' No stock: 8 to make to the reorder level; 5 of them typed.
            Assert.Equal("8.00", Grid.Rows(0).Cells(22).Value)
            Grid.Rows(0).Cells(22).Value = "5.00"
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            Dim Vch As ADODB.Recordset = TestCompany.Rows("Select T.vchtype, T.dated, I.MainQty, I.MCCode From Tran1 T Inner Join VchItemRef I On I.vchcode = T.vchcode Where I.ItemCode = " & M(0) & " And I.method = 1 And I.rectype = 41")
            Assert.Equal("30 2024-04-30 5 201", Vch.Fields("vchtype").Value & " " & Format(CDate(Vch.Fields("dated").Value), "yyyy-MM-dd") & " " & Vch.Fields("MainQty").Value & " " & Vch.Fields("MCCode").Value)
            ' Loaded again: the work order is pending, 3 still to make.
            Assert.Equal({"5.00", "3.00"}, {Grid.Rows(0).Cells(14).Value, Grid.Rows(0).Cells(22).Value})
        Finally
            ' The work order leaves the shared series as it was.
            For Each T As String In {"Tran1", "Tran2", "VchItemRef"}
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            GlobalConstant.ConfInventoryVij.EnableWorkOrder = WorkOrders
            F.Close() : F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MakeToStock_Create_ProductionOrder_OpensInModifyAsAProductionOrder()
        Dim M As Long() = AdvanceReportTests.Masters("PlanPO")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanPO Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Production Order", "N"}}
        Try
            F.Show()
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            ' The indent's Modify shows the mode kept in MatIssRecType: Production Order, not Fixed Mode.
            Dim Vch As ADODB.Recordset = TestCompany.Rows("Select T.MatIssRecType From Tran1 T Inner Join VchItemRef I On I.vchcode = T.vchcode Where I.ItemCode = " & M(0) & " And I.rectype = 39")
            Assert.Equal("Production Order", Split(CybeVia.frmInventryVch.SavedModeTexts, "|")(CInt(Vch.Fields("MatIssRecType").Value)))
        Finally
            For Each T As String In {"Tran1", "Tran2", "VchItemRef"}
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            F.Close() : F.Dispose()
        End Try
    End Sub
End Class
