Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' A work-order line's job-card references: entering the line's quantity opens frmWorkOrderRef, whose references the
' work order's save keeps.
Public Class WorkOrderLineRefTests
    Private Shared Function Run(ByVal F As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return F.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Function

    <Fact>
    Public Sub LineQuantity_OpensItsReferences_SaveKeepsThem()
        TestCompany.Open()
        ' The calendar the program makes in its folder at start, which the references' dates are looked up in.
        Dim Cal As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds")
        If Not IO.File.Exists(Cal) Then
            IO.File.WriteAllBytes(Cal, New Byte() {})
            Dim C As New ADODB.Connection
            C.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cal)
            C.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
            C.Close()
        End If
        Dim It As New NewMasterService.udtMasterItem With {.Name = "WORef Item", .MCName = 201}
        It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "WORef Cutting", .PrintName = "WORef Cutting", .AliasName = ""}, 206)
        Dim F As New CybeVia.FrmWorkOrder With {.InventryVchtype = 30, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 30)}
        F.Show()
        F.txtDateNepali.TextDateBefore = New Date(2024, 4, 5)
        F.txtVchNo.TextBox1.Text = "WOR1"
        Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
        F.KpGridW1.Grid.CurrentCell = R.Cells(0)
        F.ListMaster.TextBox1.Text = "WORef Item"
        Run(F, "LoadNewItemSetting_Task_vij", False)
        R.Cells(2).Value = "WORef Cutting" : R.Cells(3).Value = "In-house" : R.Cells(4).Value = "Output Goods"
        R.Cells(7).Value = "10.00" : R.Cells(8).Value = "10.00"
        ' The references dialog, once shown, takes two job cards of 6 and 4 and is saved.
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               Dim D As CybeVia.frmWorkOrderRef = Application.OpenForms.OfType(Of CybeVia.frmWorkOrderRef)().FirstOrDefault()
                               If D Is Nothing OrElse Not D.Visible Then Exit Sub
                               T.Stop()
                               For i As Integer = 0 To 1
                                   D.KpGridW1.Grid.Rows(i).Cells(0).Value = {"JC-A", "JC-B"}(i)
                                   D.KpGridW1.Grid.Rows(i).Cells(7).Value = {"6.00", "4.00"}(i)
                                   D.KpGridW1.Grid.Rows(i).Cells(18).Value = "05-04-2024"
                               Next
                               D.KpGridW1.Grid.CurrentCell = D.KpGridW1.Grid.Rows(1).Cells(0)
                               Run(D, "RecalculateGrid")
                               Run(D, "cmdSave_Click", D, EventArgs.Empty)
                           End Sub
        T.Start()
        Run(F, "UpdateRowSetting", 0, 7, 0L)
        T.Dispose()
        Run(F, "LoadDataFromInsertGrid", 1000)
        Dim Vch As Long = Run(F, "SaveWorkOrder")
        F.Close() : F.Dispose()
        Dim Refs As ADODB.Recordset = TestCompany.Rows("Select RefNo, MainQty, ItemSrNo from VchItemRef where vchcode = " & Vch & " and rectype = 41 and method = 1 order by SrNo")
        Dim Got As New List(Of String)
        Do While Not Refs.EOF
            Got.Add(Refs.Fields("RefNo").Value & " " & CDbl(Refs.Fields("MainQty").Value) & " " & Refs.Fields("ItemSrNo").Value)
            Refs.MoveNext()
        Loop
        Assert.Equal({"JC-A 6 1", "JC-B 4 1"}, Got.ToArray())
    End Sub
End Class
