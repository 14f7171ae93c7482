' Drives the production planning sheet and the parameter critical level screen through their
' private event handlers against a shared test company database, then checks grid cells and saved
' voucher rows. Each test seeds its own master and level rows, sets the sheet's ReportId and
' positional ReportFilters, and shows the form. It then calls the Activated handler by reflection,
' so the grid is filled before it is read. Saves run under a Windows Forms timer that presses OK
' on any Yes/No box raised meanwhile. Global switches, the thread culture and created vouchers are
' put back in Finally blocks, so later tests see the shared company unchanged.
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
        ' M(0) is the item code used in every insert and in the cleanup, while the filter below
        ' names the item by its text.
        Dim M As Long() = AdvanceReportTests.Masters("PlanWO")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        ' Minimum 5, reorder 8, maximum 20, with no stock, so the sheet's figure is 8 − 0 = 8,
        ' which the first assertion checks.
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        ' The sheet shows pending work orders where the company keeps them.
        Dim WorkOrders As Boolean = GlobalConstant.ConfInventoryVij.EnableWorkOrder
        ' The previous value is kept in WorkOrders and restored in Finally, so a failing assertion
        ' still leaves the global as other tests expect.
        GlobalConstant.ConfInventoryVij.EnableWorkOrder = True
        ' The filters are a positional list; the same thirteen entries in the same order recur
        ' across the stock sheet tests, with the date day-first (30 April 2024) and the voucher
        ' kind twelfth.
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanWO Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Work Order", "N"}}
        Try
            F.Show()
            Dim Grid As DataGridView = F.KpGridW1.Grid
            ' The handler is private, so it is found by name; if it is renamed, GetMethod returns
            ' Nothing and Invoke throws. The grid is read straight after, so this call is what
            ' fills the rows checked.
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' No stock: 8 to make to the reorder level; 5 of them typed.
            Assert.Equal("8.00", Grid.Rows(0).Cells(22).Value)
            ' Writing the cell stands in for the user's typing: 5 of the 8 are made, so after the
            ' save's reload 8 − 5 = 3 remain.
            Grid.Rows(0).Cells(22).Value = "5.00"
            ' A Windows Forms timer ticks on the UI thread, including while a modal dialog's
            ' message loop runs, so its handler can answer the save's Yes/No box every 200 ms.
            ' Using disposes it once the save returns, so no later box is answered.
            Using T As New Timer With {.Interval = 200}
                ' ToList copies the open forms first, because pressing OK can close a box and
                ' change Application.OpenForms during the loop.
                AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            ' method and rectype narrow VchItemRef to the line kind the save wrote; only the first
            ' row's fields are read below.
            Dim Vch As ADODB.Recordset = TestCompany.Rows("Select T.vchtype, T.dated, I.MainQty, I.MCCode From Tran1 T Inner Join VchItemRef I On I.vchcode = T.vchcode Where I.ItemCode = " & M(0) & " And I.method = 1 And I.rectype = 41")
            ' The four fields are joined into one string, so one assertion shows them all on
            ' failure: voucher type 30, the sheet's date, the 5 typed and the 201 set on the level
            ' row.
            Assert.Equal("30 2024-04-30 5 201", Vch.Fields("vchtype").Value & " " & Format(CDate(Vch.Fields("dated").Value), "yyyy-MM-dd") & " " & Vch.Fields("MainQty").Value & " " & Vch.Fields("MCCode").Value)
            ' Loaded again: the work order is pending, 3 still to make.
            Assert.Equal({"5.00", "3.00"}, {Grid.Rows(0).Cells(14).Value, Grid.Rows(0).Cells(22).Value})
        Finally
            ' The work order leaves the shared series as it was.
            For Each T As String In {"Tran1", "Tran2", "VchItemRef"}
                ' Each table's rows are found through the vchcode VchItemRef still lists for the
                ' item, so VchItemRef has to be deleted last. Deleted first, the subquery would
                ' match nothing and leave the Tran1 and Tran2 rows behind.
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            GlobalConstant.ConfInventoryVij.EnableWorkOrder = WorkOrders
            ' Closed and disposed in Finally, so a failed assertion still leaves no sheet open.
            F.Close() : F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MakeToStock_Create_ProductionOrder_OpensInModifyAsAProductionOrder()
        Dim M As Long() = AdvanceReportTests.Masters("PlanPO")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        ' Apart from the item, only the twelfth filter differs from the work order test.
        ' EnableWorkOrder is not switched here.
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
            ' SavedModeTexts is a |-separated list indexed by the stored MatIssRecType, so the
            ' stored number must match the text's place in that list for Modify to show the right
            ' mode.
            Assert.Equal("Production Order", Split(CybeVia.frmInventryVch.SavedModeTexts, "|")(CInt(Vch.Fields("MatIssRecType").Value)))
        Finally
            For Each T As String In {"Tran1", "Tran2", "VchItemRef"}
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' Both parameter sheets count the stock of the row's parameters kept without bins (bin 0): 3 Red against a reorder
    ' level of 10 leaves 7.
    <Fact>
    Public Sub ParameterSheets_CountTheParameterStock_KeptWithoutBins()
        Dim M As Long() = AdvanceReportTests.Masters("PlanPar")
        ' One parameter level for Red: minimum 5, reorder 10, maximum 20, with MCCode 0.
        TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", 1, 0, 'Red', '', '', '', '', 5, 10, 20)")
        ' 3 Red at bin 0, dated 1 April, before the sheet's date of 30 April.
        TestCompany.Exec("Insert Into ItemParameterDetails (vchcode, Vchtype, ItemCode, MasterCode1, BinCode, VchDate, MainQty, Para1) Values (0, 0, " & M(0) & ", 201, 0, #01-Apr-2024#, 3, 'Red')")
        ' The stock is read at the sheet's date as the program's day-first culture reads it.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-IN reads dates day-first. The previous culture is kept and restored in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Try
            ' Both report ids run with identical filters and must give the same Red row.
            For Each Id As String In {"MaketoStockParamWise", "CriticalLevelBasedParamWise"}
                Dim F As New CybeVia.frmProductionPlanning With {.ReportId = Id, .ReportFilters = New ArrayList From {"ONE", "", "PlanPar Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Indent", "N"}}
                F.Show()
                F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                ' Cells 2, 12 and 22 hold the parameter, the stock and the figure left to make, 10
                ' − 3 = 7.
                Assert.Equal({"Red", "3.00", "7.00"}, {F.KpGridW1.Grid.Rows(0).Cells(2).Value, F.KpGridW1.Grid.Rows(0).Cells(12).Value, F.KpGridW1.Grid.Rows(0).Cells(22).Value})
                F.Close() : F.Dispose()
            Next
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ' Make to Order counts the stock of the sale order line's parameters kept without bins (bin 0): 3 Red of 5 ordered.
    <Fact>
    Public Sub MakeToOrder_CountsTheLinesParameterStock_KeptWithoutBins()
        Dim M As Long() = AdvanceReportTests.Masters("PlanMTO")
        ' A sale order line for 5 Red, dated 10 April so it falls inside the 1–30 April range in
        ' the filters. M(1) fills PartyCode, and refcode is the negated item code.
        TestCompany.Exec("Insert Into VchItemRef (vchcode, VchType, method, rectype, refcode, ItemCode, MCCode, BinCode, PartyCode, Dated, MainQty, vchno, Para1, Para2, Para3, Para4, Para5) Values (0, 12, 1, 1, " & -M(0) & ", " & M(0) & ", 201, 0, " & M(1) & ", #10-Apr-2024#, 5, 'SO1', 'Red', '', '', '', '')")
        ' 3 Red in stock at bin 0, as in the parameter sheet test.
        TestCompany.Exec("Insert Into ItemParameterDetails (vchcode, Vchtype, ItemCode, MasterCode1, BinCode, VchDate, MainQty, Para1, Para2, Para3, Para4, Para5) Values (0, 0, " & M(0) & ", 201, 0, #01-Apr-2024#, 3, 'Red', '', '', '', '')")
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        ' The sale order sheet takes its filters in another order: the item name is sixth, and a
        ' from-to date pair follows.
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "SaleOrderDPlann", .ReportFilters = New ArrayList From {"ALL", "", "", "ONE", "", "PlanMTO Item", "", "", "", "01-04-2024", "30-04-2024", "Work Order", "Y"}}
        Try
            F.Show()
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' 5 ordered less 3 in stock leaves 2.
            Assert.Equal({"3.00", "2.00"}, {F.KpGridW1.Grid.Rows(0).Cells(12).Value, F.KpGridW1.Grid.Rows(0).Cells(22).Value})
        Finally
            ' Removes the sale order line inserted above, found by item code.
            TestCompany.Exec("Delete From VchItemRef Where ItemCode = " & M(0))
            Threading.Thread.CurrentThread.CurrentCulture = Culture
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' Administration > Parameter Wise Critical Level loads the item's saved levels (the sheets' ParamCriticalLevel rows).
    <Fact>
    Public Sub ParameterCriticalLevel_LoadsTheItemsSavedLevels()
        Dim M As Long() = AdvanceReportTests.Masters("PlanLvl")
        ' One saved level: Blue with 2, 6 and 12.
        TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", 1, 0, 'Blue', '', '', '', '', 2, 6, 12)")
        Dim F As New CybeVia.frmConfigParameterCriticalLevel
        Try
            F.Show()
            ' The name goes into the item box's inner TextBox, and cmdTab1Down_Click then makes
            ' the screen look the item up and load its levels.
            F.txtItemName.TextBox1.Text = "PlanLvl Item"
            F.GetType().GetMethod("cmdTab1Down_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' Values are joined after empty cells are dropped, so blank parameter columns don't
            ' fix where the levels sit. Nothing & "" gives "", so unset cells drop out too.
            Dim Row As String = String.Join(" ", F.KpGridW1.Grid.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(C) C.Value & "").Where(Function(V) V <> ""))
            ' Blue, then the three levels with two decimals.
            Assert.Equal("Blue 2.00 6.00 12.00", Row)
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' An item with more than the grid's first 100 saved levels loads them all (the 101st row was out of range).
    <Fact>
    Public Sub ParameterCriticalLevel_LoadsMoreThan100SavedLevels()
        Dim M As Long() = AdvanceReportTests.Masters("PlanLvl101")
        For I As Integer = 1 To 101
            ' SrNo runs 1 to 101, and MaxLevel takes the same number, so the 101st row is told
            ' apart by its 101.
            TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", " & I & ", 0, 'Blue', '', '', '', '', 1, 2, " & I & ")")
        Next
        Dim F As New CybeVia.frmConfigParameterCriticalLevel
        Try
            F.Show()
            F.txtItemName.TextBox1.Text = "PlanLvl101 Item"
            F.GetType().GetMethod("cmdTab1Down_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' RowCount 101 shows every row loaded; Rows(100) is the 101st, whose column 8 shows
            ' its maximum 101 as "101.00".
            Assert.Equal({"101", "101.00"}, {CStr(F.KpGridW1.Grid.RowCount), CStr(F.KpGridW1.Grid.Rows(100).Cells(8).Value)})
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' Enter on the last row's maximum level, in the grid or in its number editor, leaves the row as it is (the move to
    ' the next row was out of range).
    <Fact>
    Public Sub ParameterCriticalLevel_EnterOnTheLastRowsMaxLevel_KeepsTheRow()
        Dim M As Long() = AdvanceReportTests.Masters("PlanLvlEnd")
        TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", 1, 0, 'Blue', '', '', '', '', 2, 6, 12)")
        Dim F As New CybeVia.frmConfigParameterCriticalLevel
        Try
            F.Show()
            F.txtItemName.TextBox1.Text = "PlanLvlEnd Item"
            F.GetType().GetMethod("cmdTab1Down_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Dim Grid As DataGridView = F.KpGridW1.Grid
            ' Last is the final row, whatever the count loaded.
            Dim Last As Integer = Grid.RowCount - 1
            Grid.CurrentCell = Grid.Rows(Last).Cells(8)
            ' First path: Enter on the grid cell itself, passed to the row/column handler.
            F.GetType().GetMethod("KpGridW1_RowColEnter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            ' The cell is set again, so the second path starts from the same last-row maximum
            ' whatever the first path did.
            Grid.CurrentCell = Grid.Rows(Last).Cells(8)
            F.txtNumber.TextBox1.Text = "5"
            ' Second path: "5" typed into the number editor, then Enter on it.
            F.GetType().GetMethod("txtNumber_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            ' The row stays at Last, and "5" comes back as "5.00", so the editor's Enter wrote the
            ' value without moving on.
            Assert.Equal({CStr(Last), "5.00"}, {CStr(Grid.CurrentCell.RowIndex), CStr(Grid.Rows(Last).Cells(8).Value)})
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' Esc on the sheet's grid opens no quantity editor (it opened one with the Esc character, whose formatting threw, and
    ' the program lost its main window before the sheet's Quit could ask).
    <Fact>
    Public Sub Sheet_Esc_OpensNoEditor()
        Dim M As Long() = AdvanceReportTests.Masters("PlanEsc")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        ' Same item level as the first test, so the sheet has a row for the key press to act on.
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanEsc Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Work Order", "N"}}
        Try
            F.Show()
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' ChrW(27) is Esc, delivered through the key-press handler as the grid would deliver
            ' it.
            F.GetType().GetMethod("KpGridW1_RowColKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyPressEventArgs(ChrW(27))})
            Assert.False(F.txtNumber.Visible)
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' F4 on a parameter sheet gives the voucher's line the row's parameters (Modify showed none).
    <Fact>
    Public Sub ParameterSheet_Create_KeepsTheRowsParameterOnTheLine()
        Dim M As Long() = AdvanceReportTests.Masters("PlanPWO")
        ' Reorder 10 for Red with no stock; the 4 written below replaces whatever the sheet
        ' computed.
        TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", 1, 0, 'Red', '', '', '', '', 5, 10, 20)")
        Dim WorkOrders As Boolean = GlobalConstant.ConfInventoryVij.EnableWorkOrder
        GlobalConstant.ConfInventoryVij.EnableWorkOrder = True
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockParamWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanPWO Item", "ALL", "", "", "30-04-2024", "N", "Y", "Y", "Reorder", "Work Order", "N"}}
        Try
            F.Show()
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            F.KpGridW1.Grid.Rows(0).Cells(22).Value = "4.00"
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            ' Joins the parameter rows to the voucher's Tran2 lines by vchcode. "30 Red 4 Red"
            ' needs Red both in Para1 and in the line's T27, with the 4 typed and voucher type 30.
            Dim P As ADODB.Recordset = TestCompany.Rows("Select P.Vchtype, P.Para1, P.MainQty, L.T27 From ItemParameterDetails P Inner Join Tran2 L On L.vchcode = P.vchcode Where P.ItemCode = " & M(0))
            Assert.Equal("30 Red 4 Red", P.Fields("Vchtype").Value & " " & P.Fields("Para1").Value & " " & P.Fields("MainQty").Value & " " & P.Fields("T27").Value)
        Finally
            ' The work order leaves the shared series as it was.
            For Each T As String In {"Tran1", "Tran2", "ItemParameterDetails", "VchItemRef"}
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            GlobalConstant.ConfInventoryVij.EnableWorkOrder = WorkOrders
            Threading.Thread.CurrentThread.CurrentCulture = Culture
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' In demo mode F4 at a date from the books' start plus 30 days on creates nothing and gives the date boxes' demo
    ' message; the period's last day creates the work order as before.
    <Fact>
    Public Sub MakeToStock_Create_InDemoMode_CreatesNothingPastTheDemoPeriod()
        Dim M As Long() = AdvanceReportTests.Masters("PlanDemo")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 8, 20)")
        ' Books from 01-04-2024, as a company opened in the program: the period ends on 30-04-2024.
        Dim Demo As Boolean = GlobalConstant.Lic_Demo, Books As Date = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman
        ' Both globals were read above and go back in Finally.
        GlobalConstant.Lic_Demo = True : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman = New Date(2024, 4, 1)
        ' Msgs gathers the text of each OK box, and Made the item's voucher count after each date.
        Dim Msgs As New List(Of String), Made As New List(Of Integer)
        Try
            ' 1 May is one day past the 30-day period and must be refused; 30 April is its last
            ' day.
            For Each Dated As String In {"01-05-2024", "30-04-2024"}
                Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "MaketoStockItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanDemo Item", "ALL", "", "", Dated, "N", "Y", "Y", "Reorder", "Work Order", "N"}}
                F.Show()
                F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                Using T As New Timer With {.Interval = 200}
                    ' Closes OK boxes, keeping their text, and presses OK on Yes/No boxes, so both
                    ' the refusal and the save's question are answered without a user.
                    AddHandler T.Tick, Sub()
                                           For Each Q As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                               Msgs.Add(Q.lblMsg.Text) : Q.Close()
                                           Next
                                           Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                                       End Sub
                    T.Start()
                    F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
                ' The count covers all the item's vouchers, so {0, 1} means the first date made
                ' none and the second made exactly one.
                Made.Add(CInt(TestCompany.Rows("Select Count(*) As N From Tran1 T Inner Join VchItemRef I On I.vchcode = T.vchcode Where I.ItemCode = " & M(0)).Fields("N").Value))
                F.Close() : F.Dispose()
            Next
            ' Only one message: the second date raised no OK box.
            Assert.Equal({"You are using Demo copy and can feed data for 30 days only."}, Msgs)
            Assert.Equal({0, 1}, Made)
        Finally
            For Each T As String In {"Tran1", "Tran2", "VchItemRef"}
                TestCompany.Exec("Delete From " & T & " Where vchcode In (Select vchcode From VchItemRef Where ItemCode = " & M(0) & ")")
            Next
            GlobalConstant.Lic_Demo = Demo : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman = Books
        End Try
    End Sub

    ' Critical level, item wise, short items only: an item at its level (no stock against a level of 0) is left out, and
    ' the sheet keeps no blank row for it.
    <Fact>
    Public Sub CriticalLevelItemWise_ShortOnly_ItemAtItsLevel_LeavesNoBlankRow()
        Dim M As Long() = AdvanceReportTests.Masters("PlanAtLvl")
        ' No ItemCriticalLevel row is inserted, so the item's level is 0 against no stock. The
        ' filters pass N, N, N where the other sheets pass Y.
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        Dim F As New CybeVia.frmProductionPlanning With {.ReportId = "CriticalLevelBasedItemWise", .ReportFilters = New ArrayList From {"ONE", "", "PlanAtLvl Item", "ALL", "", "", "30-04-2024", "N", "N", "N", "Reorder", "Indent", "N"}}
        Try
            F.Show()
            F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            ' Zero rows, not one blank row, since the item is left out.
            Assert.Equal(0, F.KpGridW1.Grid.RowCount)
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' Listing only the shortfalls, the item and parameter sheets show the pending work order that their effective stock
    ' counts: 4 on a work order against a reorder level of 10.
    <Fact>
    Public Sub ShortfallsOnly_ShowThePendingWorkOrder()
        Dim M As Long() = AdvanceReportTests.Masters("PlanWOS")
        TestCompany.Exec("Update Master1 set B15 = -1 where code = " & M(0))
        TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & M(0) & ", 201, 5, 10, 20)")
        TestCompany.Exec("Insert Into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) Values (" & M(0) & ", 1, 0, 'Red', '', '', '', '', 5, 10, 20)")
        ' A pending work order line for 4 Red, with Vchtype 30 and rectype 41 as in the first
        ' test's saved work order, dated 10 April.
        TestCompany.Exec("Insert Into VchItemRef (vchcode, VchType, method, rectype, refcode, ItemCode, MCCode, BinCode, PartyCode, Dated, MainQty, vchno, Para1, Para2, Para3, Para4, Para5) Values (0, 30, 1, 41, " & -M(0) & ", " & M(0) & ", 201, 0, " & M(1) & ", #10-Apr-2024#, 4, 'WO1', 'Red', '', '', '', '')")
        Dim WorkOrders As Boolean = GlobalConstant.ConfInventoryVij.EnableWorkOrder
        GlobalConstant.ConfInventoryVij.EnableWorkOrder = True
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Try
            For Each Id As String In {"MaketoStockItemWise", "MaketoStockParamWise"}
                ' The ninth filter is "N" here, where the other make-to-stock tests pass "Y".
                Dim F As New CybeVia.frmProductionPlanning With {.ReportId = Id, .ReportFilters = New ArrayList From {"ONE", "", "PlanWOS Item", "ALL", "", "", "30-04-2024", "N", "N", "Y", "Reorder", "Work Order", "N"}}
                F.Show()
                F.GetType().GetMethod("frmProductionPlanning_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                ' The id is put on both sides, so a failure shows which sheet it came from. Cell
                ' 14 is the column the first test read as the pending work order.
                Assert.Equal(Id & " 4.00", Id & " " & F.KpGridW1.Grid.Rows(0).Cells(14).Value)
                F.Close() : F.Dispose()
            Next
        Finally
            ' The work order was inserted only into VchItemRef, so only that table is cleared.
            TestCompany.Exec("Delete From VchItemRef Where ItemCode = " & M(0))
            GlobalConstant.ConfInventoryVij.EnableWorkOrder = WorkOrders
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Class
