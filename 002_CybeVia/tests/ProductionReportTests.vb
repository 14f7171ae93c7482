Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Work orders saved through FrmWorkOrder's own grid rows and save, and frmReportLst's production reports over their job
' cards, on the shared test company.
Public Class ProductionReportTests
    Private Shared Function Code(ByVal Name As String) As Long
        Return CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Name & "'").Fields("Code").Value)
    End Function

    Private Shared Function Run(ByVal F As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return F.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Function

    ' An item, a worker and the processes of Tag; a work order No of 5-Apr-2024 with one line a process {process, mode,
    ' qty, labour rate}, entered as the grid rows are, saved; its voucher code.
    Private Shared Function WorkOrder(ByVal Tag As String, ByVal No As String, ByVal ParamArray Lines()() As String) As Long
        TestCompany.Open()
        If TestCompany.Rows("Select Code from Master1 where Name = '" & Tag & " Item'").EOF Then
            Dim It As New NewMasterService.udtMasterItem With {.Name = Tag & " Item", .MCName = 201}
            It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
            MasterConfig.SetItemMaster(It, Nothing, Nothing)
            MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Tag & " Worker", .PrintName = Tag & " Worker", .AliasName = ""}, 210)
            For Each P As String In {"Cutting", "Stitching"}
                MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Tag & " " & P, .PrintName = Tag & " " & P, .AliasName = ""}, 206)
            Next
        End If
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = No
        For i As Integer = 0 To Lines.Length - 1
            Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(i)
            ' The item picked from the list fills the row from its master; the line's details as the item details dialog sets them.
            F.KpGridW1.Grid.CurrentCell = R.Cells(0)
            F.ListMaster.TextBox1.Text = Tag & " Item"
            Run(F, "LoadNewItemSetting_Task_vij", False)
            R.Cells(2).Value = Tag & " " & Lines(i)(0) : R.Cells(3).Value = "In-house" : R.Cells(4).Value = Lines(i)(1)
            R.Cells(7).Value = Lines(i)(2) : R.Cells(8).Value = Lines(i)(2)
            R.Cells(22).Value = Tag & " Worker" : R.Cells(29).Value = Lines(i)(3)
            Run(F, "UpdateRowSetting", i, 0, 0L)
        Next
        Run(F, "LoadDataFromInsertGrid", 1000)
        Dim Vch As Long = Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        Return Vch
    End Function

    Private Shared Function Report(ByVal Key As String) As ListView
        Dim F As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList({"01-04-2024", "31-03-2025"})}
        F.Show()
        Dim L As ListView = F.MastList
        F.Close()
        Return L
    End Function

    Private Shared Function Cells(ByVal L As ListView, ByVal First As String) As String()
        For Each It As ListViewItem In L.Items
            If It.Text = First Then Return It.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
        Next
        Return {String.Join("|", L.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(";", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))}
    End Function

    ' A material receipt of Qty against the job card of the work order's first line.
    Private Shared Sub Receive(ByVal WorkOrderVch As Long, ByVal Qty As Double)
        Dim Ref As ADODB.Recordset = TestCompany.Rows("Select refcode, ItemCode from VchItemRef where vchcode = " & WorkOrderVch & " and ItemSrNo = 1")
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, rectype, MainQty) values ('PRODRC', 1, 1, ?, 2, ?, 41, ?)", 2, Ref.Fields("ItemCode").Value, Ref.Fields("refcode").Value, Qty)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 8), .Vchno = "RC", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Ref.Fields("ItemCode").Value : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = Qty : Vch.GridInfo(0).MatCentCode = 201
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 4, Nothing, 0, "PRODRC", Date.MinValue, False, False)
    End Sub

    <Fact>
    Public Sub WorkOrder_SavesItsLineAndItsJobCard_ModifyKeepsTheJobCard()
        Dim Vch As Long = WorkOrder("ProdWO", "WO1", {"Cutting", "Output Goods", "12", "5"})
        Dim Line As ADODB.Recordset = TestCompany.Rows("Select mastercode1, v1 from Tran2 where vchcode = " & Vch & " and TranType = 1")
        Assert.Equal({CDbl(Code("ProdWO Item")), 12.0}, {CDbl(Line.Fields("mastercode1").Value), CDbl(Line.Fields("v1").Value)})
        Dim Ref As ADODB.Recordset = TestCompany.Rows("Select refcode, v2, v4, v6, T2, MainQty from VchItemRef where vchcode = " & Vch & " and rectype = 41 and method = 1")
        Assert.Equal({CDbl(Code("ProdWO Worker")), Code("ProdWO Cutting"), 1, 12, 5}, {CDbl(Ref.Fields("v2").Value), CDbl(Ref.Fields("v4").Value), CDbl(Ref.Fields("v6").Value), CDbl(Ref.Fields("MainQty").Value), Val(Ref.Fields("T2").Value & "")})
        Dim RefCode As Long = CLng(Ref.Fields("refcode").Value)
        ' Reopened, the line shows its process, and saved again it keeps its one job card.
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30), .ModVchCode = Vch}
        F.Show()
        Assert.Equal("ProdWO Cutting", F.KpGridW1.Grid.Rows(0).Cells(2).Value)
        Run(F, "LoadDataFromInsertGrid", 1000)
        Assert.Equal(Vch, CLng(Run(F, "SaveWorkOrder")))
        F.Close() : F.Dispose()
        Assert.Equal(RefCode, CLng(TestCompany.Rows("Select refcode from VchItemRef where vchcode = " & Vch & " and rectype = 41").Fields("refcode").Value))
        Assert.Equal(1, CInt(TestCompany.Rows("Select count(*) as n from VchItemRef where vchcode = " & Vch).Fields("n").Value))
        ' Only this form's lines: the working table holds the first form's too.
        Assert.Equal(1, CInt(TestCompany.Rows("Select count(*) as n from Tran2 where vchcode = " & Vch).Fields("n").Value))
    End Sub

    <Fact>
    Public Sub ProcessPendency_InOutAndColumnar_LeaveWhatTheReceiptDidNotTake()
        ' Cutting gives out 12 (5 received: 7 still to come out), Stitching takes in 8.
        Receive(WorkOrder("ProdPen", "WO2", {"Cutting", "Output Goods", "12", "0"}, {"Stitching", "Input Goods", "8", "0"}), 5)
        Dim L As ListView = Report("ProcessWisePendencyInOut")
        Assert.Equal({"ProdPen Cutting", "", "", "0.00", "7.00"}, Cells(L, "ProdPen Cutting"))
        Assert.Equal({"ProdPen Stitching", "", "", "8.00", "0.00"}, Cells(L, "ProdPen Stitching"))
        Dim C As String() = Cells(Report("WorkOrderReport"), "ProdPen Item")
        Assert.Equal("15.00", C.Last())
    End Sub

    <Fact>
    Public Sub LabourCharges_QuantityTimesTheRate()
        ' 12 at 5 and 8 at 2.5: 60 and 20, 80 for the worker.
        WorkOrder("ProdLab", "WO3", {"Cutting", "Output Goods", "12", "5"}, {"Stitching", "Output Goods", "8", "2.5"})
        Assert.Equal({"ProdLab Worker", "", "", "", "20.00", "", "80.00"}, Cells(Report("LabourChargesReport"), "ProdLab Worker"))
        Assert.Equal({"WO3", "", "", "", "20.00", "", "80.00"}, Cells(Report("CostSheet"), "WO3"))
    End Sub

    <Fact>
    Public Sub TrackingNoStatement_QuantityAdjustedAndPending()
        ' The job card's tracking no. is its work order's number when the line names none.
        Receive(WorkOrder("ProdTrk", "WO4", {"Cutting", "Output Goods", "10", "0"}), 4)
        Assert.Equal({"WO4", "", "", "", "10.00", "4.00", "6.00"}, Cells(Report("TrackingnowiseStatement"), "WO4"))
    End Sub
End Class
