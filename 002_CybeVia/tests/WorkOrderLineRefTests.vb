' Tests that drive the work-order form as a user would, by calling its non-public methods through
' Run, and then check what the save wrote to VchItemRef. Each test opens TestCompany, makes sure
' the calendar database exists, saves the item and process masters it names, shows a FrmWorkOrder
' and fills the line's cells directly before calling the form's own handlers. Entering a line's
' quantity (UpdateRowSetting on column 7), or pressing Enter on its item, opens a dialog and does
' not return until that dialog closes. Each test therefore starts a Windows Forms Timer first,
' whose Tick finds the open dialog, fills or reads it, and then saves or closes it. The ticks run
' on this thread only while the dialog's message loop is pumping, which is why each timer is
' disposed as soon as the call returns.
Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' A work-order line's job-card references: entering the line's quantity opens frmWorkOrderRef, whose references the
' work order's save keeps.
Public Class WorkOrderLineRefTests
    Private Shared Function Run(ByVal F As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        ' Only non-public instance methods are found, and GetMethod gives Nothing for a public or
        ' missing name, so Invoke then fails. Any exception the method throws arrives wrapped in a
        ' TargetInvocationException, which the last test unwraps.
        Return F.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Function

    ' The calendar the program makes in its folder at start, which the references' dates are looked up in.
    Private Shared Sub LineRef_Calendar()
        ' The file sits in the test's base folder and is made only once. Later runs find it and
        ' keep it as it is, and this code never adds rows to it.
        Dim Cal As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds")
        If IO.File.Exists(Cal) Then Exit Sub
        ' An empty file is written first so that the connection has a file to open; the table is
        ' then created in it.
        IO.File.WriteAllBytes(Cal, New Byte() {})
        Dim C As New ADODB.Connection
        C.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cal)
        C.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
        C.Close()
    End Sub

    ''' <summary>
    ''' Every test shares the TestCompany database, so each one uses its own item, process and
    ''' voucher names to keep the rows it checks apart.
    ''' </summary>
    <Fact>
    Public Sub LineQuantity_OpensItsReferences_SaveKeepsThem()
        TestCompany.Open()
        LineRef_Calendar()
        Dim It As New NewMasterService.udtMasterItem With {.Name = "WORef Item", .MCName = 201}
        ' The lowest code among masters of type 8 becomes the item's unit. If there is none, Value
        ' is DBNull and CDbl throws.
        It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        ' The process master is saved here because the line's cell 2 is later given this name,
        ' which must exist as a master.
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "WORef Cutting", .PrintName = "WORef Cutting", .AliasName = ""}, 206)
        ' The series code is looked up by the name "Main" for voucher type 30, the same type the
        ' form is given.
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = "WOR1"
        Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
        ' The current cell and ListMaster's text are set first because LoadNewItemSetting_Task_vij
        ' receives neither a row nor an item, so it can only take them from the form's state.
        F.KpGridW1.Grid.CurrentCell = R.Cells(0)
        F.ListMaster.TextBox1.Text = "WORef Item"
        Run(F, "LoadNewItemSetting_Task_vij", False)
        R.Cells(2).Value = "WORef Cutting" : R.Cells(3).Value = "In-house" : R.Cells(4).Value = "Output Goods"
        ' Cells 7 and 8 both hold the line's quantity of 10, which the two job cards below split
        ' as 6 + 4.
        R.Cells(7).Value = "10.00" : R.Cells(8).Value = "10.00"
        ' The references dialog, once shown, takes two job cards of 6 and 4 and is saved.
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               ' The dialog is not returned by any call here, so it is found among
                               ' the application's open forms.
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               ' Ticks that come before the dialog is visible simply wait for the
                               ' next one.
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               ' The timer is stopped before any work so that a later tick cannot
                               ' fill the dialog a second time while its save is running.
                               T.Stop()
                               For i As Integer = 0 To 1
                                   D.KpGridW1.Grid.Rows(i).Cells(0).Value = {"JC-A", "JC-B"}(i)
                                   D.KpGridW1.Grid.Rows(i).Cells(7).Value = {"6.00", "4.00"}(i)
                                   ' Cell 0 holds the job card, cell 7 its quantity and cell 18
                                   ' its date, written day-month-year to match the voucher's 5
                                   ' April 2024.
                                   D.KpGridW1.Grid.Rows(i).Cells(18).Value = "05-04-2024"
                               Next
                               ' The current cell is moved to the last filled row before the save.
                               D.KpGridW1.Grid.CurrentCell = D.KpGridW1.Grid.Rows(1).Cells(0)
                               ' The cells were set directly, with no edit events, so
                               ' RecalculateGrid is run before cmdSave_Click.
                               Run(D, "RecalculateGrid")
                               Run(D, "cmdSave_Click", D, EventArgs.Empty)
                           End Sub
        T.Start()
        ' The call is made on row 0, column 7 (the quantity), and it returns only after the tick
        ' above has saved the dialog.
        Run(F, "UpdateRowSetting", 0, 7, 0L)
        T.Dispose()
        Run(F, "LoadDataFromInsertGrid", 1000)
        ' The object returned by SaveWorkOrder is converted to Long on assignment. It is the
        ' voucher code that the query below filters on.
        Dim Vch As Long = Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        ' Ordering by SrNo gives the references in the order the dialog's rows held them.
        Dim Refs As ADODB.Recordset = TestCompany.Rows("Select RefNo, MainQty, ItemSrNo from VchItemRef where vchcode = " & Vch & " and rectype = 41 and method = 1 order by SrNo")
        Dim Got As New List(Of String)
        Do While Not Refs.EOF
            ' CDbl makes a stored 6.00 print as 6. ItemSrNo counts the lines from 1, so the second
            ' test's stitching line shows 2.
            Got.Add(Refs.Fields("RefNo").Value & " " & CDbl(Refs.Fields("MainQty").Value) & " " & Refs.Fields("ItemSrNo").Value)
            Refs.MoveNext()
        Loop
        Assert.Equal({"JC-A 6 1", "JC-B 4 1"}, Got.ToArray())
    End Sub

    ' Enters a line's quantity; the references dialog it opens is read (job card and quantity of each row), takes the
    ' given references where some are given, and is saved.
    Private Shared Function EnterQty(ByVal F As CybeVia.FrmWorkOrder, ByVal Row As Integer, ByVal Refs As String()) As String()
        ' Shown holds the rows the dialog already held before any given reference was typed in.
        ' The caller gets these back, not the references it passed.
        Dim Shown As New List(Of String)
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               T.Stop()
                               Dim G As DataGridView = D.KpGridW1.Grid
                               ' TakeWhile stops at the first row with an empty job card. Val
                               ' reads "6.00" as 6, so a row appears as "A1 6".
                               Shown.AddRange(G.Rows.Cast(Of DataGridViewRow)().TakeWhile(Function(R) Len(R.Cells(0).Value & "") > 0).Select(Function(R) CStr(R.Cells(0).Value & " " & Val(R.Cells(7).Value))))
                               ' Rows beyond the line's quantity would be refused with a message; the dialog is closed instead.
                               If Shown.Sum(Function(S) Val(Split(S)(1))) > D.MainQty Then D.Close() : Exit Sub
                               For i As Integer = 0 To Refs.Length - 1
                                   ' Each given reference is split on its space into the job card
                                   ' and the quantity. References are written from row 0, over any
                                   ' row that was shown.
                                   G.Rows(i).Cells(0).Value = Split(Refs(i))(0) : G.Rows(i).Cells(7).Value = Split(Refs(i))(1) : G.Rows(i).Cells(18).Value = "05-04-2024"
                               Next
                               ' The current cell goes to the last row holding data. With two
                               ' shown and none given, that is row 1; with none shown and two
                               ' given, it is also row 1. At least one row must be shown or given.
                               G.CurrentCell = G.Rows(Math.Max(Shown.Count, Refs.Length) - 1).Cells(0)
                               Run(D, "RecalculateGrid")
                               Run(D, "cmdSave_Click", D, EventArgs.Empty)
                           End Sub
        T.Start()
        ' Row picks the work-order line whose quantity opens the dialog.
        Run(F, "UpdateRowSetting", Row, 7, 0L)
        T.Dispose()
        Return Shown.ToArray()
    End Function

    <Fact>
    Public Sub SameItemOnTwoLines_ModifyShowsEachLineItsOwnReferences()
        TestCompany.Open()
        LineRef_Calendar()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "WO2 Panel", .MCName = 201, .MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)}, Nothing, Nothing)
        For Each P As String In {"WO2 Cutting", "WO2 Stitching"}
            MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = P, .PrintName = P, .AliasName = ""}, 206)
        Next
        ' The series code is kept because the voucher is reopened with the same series below.
        Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = Series}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = "WO2"
        ' Line 1 cuts 10 panels on job cards A1 6 and A2 4, line 2 stitches the same 10 on B1.
        For Row As Integer = 0 To 1
            Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(Row)
            F.KpGridW1.Grid.CurrentCell = R.Cells(0)
            F.ListMaster.TextBox1.Text = "WO2 Panel"
            Run(F, "LoadNewItemSetting_Task_vij", False)
            R.Cells(2).Value = {"WO2 Cutting", "WO2 Stitching"}(Row) : R.Cells(3).Value = "In-house" : R.Cells(4).Value = "Output Goods"
            R.Cells(7).Value = "10.00" : R.Cells(8).Value = "10.00"
            ' The nested array gives row 0 the two cutting cards and row 1 the single stitching
            ' card.
            EnterQty(F, Row, {({"A1 6", "A2 4"}), ({"B1 10"})}(Row))
        Next
        Run(F, "LoadDataFromInsertGrid", 1000)
        Dim Vch As Long = Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        ' Modify: line 1's quantity opens its own two references only, which save unchanged.
        F = New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = Series, .ModVchCode = Vch}
        F.Show()
        Assert.Equal({"A1 6", "A2 4"}, EnterQty(F, 0, {}))
        Run(F, "LoadDataFromInsertGrid", 1000)
        Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        ' Sorting by ItemSrNo and then SrNo groups the rows by line.
        Dim Refs As ADODB.Recordset = TestCompany.Rows("Select RefNo, MainQty, ItemSrNo from VchItemRef where vchcode = " & Vch & " and rectype = 41 and method = 1 order by ItemSrNo, SrNo")
        Dim Got As New List(Of String)
        Do While Not Refs.EOF
            Got.Add(Refs.Fields("RefNo").Value & " " & CDbl(Refs.Fields("MainQty").Value) & " " & Refs.Fields("ItemSrNo").Value)
            Refs.MoveNext()
        Loop
        Assert.Equal({"A1 6 1", "A2 4 1", "B1 10 2"}, Got.ToArray())
    End Sub

    <Fact>
    Public Sub LineQuantityLeftEmpty_EnterTakesOne()
        TestCompany.Open()
        LineRef_Calendar()
        Dim It As New NewMasterService.udtMasterItem With {.Name = "WOQ Item", .MCName = 201}
        It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "WOQ Cutting", .PrintName = "WOQ Cutting", .AliasName = ""}, 206)
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = "WOQ1"
        Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
        F.KpGridW1.Grid.CurrentCell = R.Cells(0)
        F.ListMaster.TextBox1.Text = "WOQ Item"
        Run(F, "LoadNewItemSetting_Task_vij", False)
        R.Cells(2).Value = "WOQ Cutting" : R.Cells(3).Value = "In-house" : R.Cells(4).Value = "Output Goods"
        ' The quantity box emptied and Enter: the line takes 1; the references dialog it opens is closed.
        F.KpGridW1.Grid.CurrentCell = R.Cells(7)
        ' The quantity box is emptied so that the line's quantity comes from the Enter below.
        F.txtGridQty.TextBox1.Text = ""
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               ' The dialog is closed without saving, so the assertion checks only
                               ' the quantity the line itself took.
                               If D IsNot Nothing AndAlso D.Visible Then T.Stop() : D.Close()
                           End Sub
        T.Start()
        ' The key handler is invoked directly, with the quantity box as its sender and an Enter
        ' key.
        Run(F, "txtGrid1Qty_Text_KeyDown", F.txtGridQty, New KeyEventArgs(Keys.Enter))
        T.Dispose()
        ' Val reads the cells whether they hold text or a number. Both quantity cells must be 1.
        Assert.Equal({1.0, 1.0}, {Val(R.Cells(7).Value), Val(R.Cells(8).Value)})
        F.Close() : F.Dispose()
    End Sub

    ' Opens a line's references by its quantity, reads them (job card and quantity of each row) and closes the dialog.
    Private Shared Function ShownRefs(ByVal F As CybeVia.FrmWorkOrder, ByVal Row As Integer) As String()
        ' Works like EnterQty but closes the dialog without saving, so reading the references
        ' changes nothing.
        Dim Shown As New List(Of String)
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               T.Stop()
                               Shown.AddRange(D.KpGridW1.Grid.Rows.Cast(Of DataGridViewRow)().TakeWhile(Function(R) Len(R.Cells(0).Value & "") > 0).Select(Function(R) CStr(R.Cells(0).Value & " " & Val(R.Cells(7).Value))))
                               D.Close()
                           End Sub
        T.Start()
        Run(F, "UpdateRowSetting", Row, 7, 0L)
        T.Dispose()
        Return Shown.ToArray()
    End Function

    ' A new work order of one line of 10 (Cutting, In-house, Output Goods) of the given item.
    Private Shared Function NewLine(ByVal Item As String, ByVal Processes As String()) As CybeVia.FrmWorkOrder
        ' Shared setup for the later tests. Only Processes(0) goes into the line, while every name
        ' given is saved as a process master. The item name doubles as the voucher number, and the
        ' line is returned with no references yet.
        TestCompany.Open()
        LineRef_Calendar()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Item, .MCName = 201, .MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)}, Nothing, Nothing)
        For Each P As String In Processes
            MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = P, .PrintName = P, .AliasName = ""}, 206)
        Next
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = Item
        Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
        F.KpGridW1.Grid.CurrentCell = R.Cells(0)
        F.ListMaster.TextBox1.Text = Item
        Run(F, "LoadNewItemSetting_Task_vij", False)
        R.Cells(2).Value = Processes(0) : R.Cells(3).Value = "In-house" : R.Cells(4).Value = "Output Goods"
        R.Cells(7).Value = "10.00" : R.Cells(8).Value = "10.00"
        Return F
    End Function

    ' The line's details (Enter on its item) given another process, the working area emptied: the line's references
    ' follow it and its quantity shows them again.
    <Fact>
    Public Sub DetailsWithWorkingAreaEmptied_ReferencesFollowTheLine()
        Dim F As CybeVia.FrmWorkOrder = NewLine("WOD Panel", {"WOD Cutting", "WOD Stitching"})
        ' The line is given references A1 6 and A2 4 and saved before its details are changed.
        EnterQty(F, 0, {"A1 6", "A2 4"})
        Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
        F.KpGridW1.Grid.CurrentCell = R.Cells(0)
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderItemsDetails = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderItemsDetails)().FirstOrDefault()
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               T.Stop()
                               ' The process is changed and the working area emptied before that
                               ' dialog is saved.
                               D.txtProcessName.TextBox1.Text = "WOD Stitching" : D.txtWorkingArea.TextBox1.Text = ""
                               Run(D, "cmdSave_Click", D, EventArgs.Empty)
                           End Sub
        T.Start()
        ' The grid handler is given an Enter key and the grid as its sender, and it returns once
        ' the details dialog has been saved.
        Run(F, "KpGridW1_RowColEnter", F.KpGridW1.Grid, New KeyEventArgs(Keys.Enter))
        T.Dispose()
        ' Appending "" turns an empty cell's Nothing into "", so an emptied working area compares
        ' equal.
        Assert.Equal({"WOD Stitching", ""}, {CStr(R.Cells(2).Value), CStr(R.Cells(3).Value & "")})
        ' ShownRefs reopens the line's references dialog and lists A1 and A2, the references
        ' entered before the details changed.
        Assert.Equal({"A1 6", "A2 4"}, ShownRefs(F, 0))
        F.Close() : F.Dispose()
    End Sub

    ' In the references, Enter on the due date of the grid's last row, in its date box and then in the grid, keeps the
    ' date and stays on the dialog.
    <Fact>
    Public Sub References_EnterOnTheLastRowsDueDate_StaysOnTheDialog()
        Dim F As CybeVia.FrmWorkOrder = NewLine("WOL Panel", {"WOL Cutting"})
        ' Failed and Kept are set inside the tick and asserted only after the form has closed.
        Dim Failed As String = "", Kept As String = ""
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               T.Stop()
                               Dim G As DataGridView = D.KpGridW1.Grid
                               ' The dialog's last grid row, at RowCount - 1, is the row under
                               ' test.
                               Dim Last As DataGridViewRow = G.Rows(G.RowCount - 1)
                               Try
                                   G.CurrentCell = Last.Cells(18)
                                   D.txtDate.TextBox1.Text = "05-04-2024"
                                   ' The first Enter goes to the date box while the current cell
                                   ' is the due date.
                                   Run(D, "txtDate_Text_KeyDown", D.txtDate, New KeyEventArgs(Keys.Enter))
                                   Last.Cells(1).Value = "1"
                                   G.CurrentCell = Last.Cells(18)
                                   ' The second Enter goes to the grid itself, on the same
                                   ' due-date cell.
                                   Run(D, "KpGridW1_RowColEnter", G, New KeyEventArgs(Keys.Enter))
                               Catch ex As TargetInvocationException
                                   Failed = ex.InnerException.Message
                               End Try
                               ' The date is read after both Enters, from the same row.
                               Kept = CStr(Last.Cells(18).Value)
                               D.Close()
                           End Sub
        T.Start()
        Run(F, "UpdateRowSetting", 0, 7, 0L)
        T.Dispose()
        F.Close() : F.Dispose()
        ' Both assertions run after the dialog and the form have closed, on the values the tick
        ' captured.
        Assert.Equal("", Failed)
        Assert.Equal("05-04-2024", Kept)
    End Sub
End Class
