Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A series added in Series Configuration gets the grid rows and row counts of the company's first series, so its grid
' setting opens with them; the add closes without a message; a letter typed on that setup grid with no current cell
' leaves the screen as it was; its save keeps a List Prices U row (a spelling gridcon also reads) and List Price SU, names
' that differ only in case, apart.
Public Class SeriesGridSettingTests
    <Fact>
    Public Sub AddedSeries_GridSettingOpensWithItsRows_AndALetterWithNoCurrentCellIsLeft()
        TestCompany.Open()
        CybeVia.CompInfo.refreshTest = False   ' as the program starts; tests before this one leave it True
        Using F As New CybeVia.frmConfigVoucher
            F.Show()
            F.SeriesTV.SelectedNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().First(Function(N) CStr(N.Tag) = "SALE")
            Dim Added, Told As Boolean
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf Open Is CybeVia.frmVchSeries And Not Added Then
                                               Added = True
                                               CType(Open, CybeVia.frmVchSeries).txtSeriesName.TextBox1.Text = "Retail"
                                               Open.BeginInvoke(New MethodInvoker(AddressOf CType(Open, CybeVia.frmVchSeries).cmdSave.PerformClick))
                                           ElseIf Open.Modal And Not TypeOf Open Is CybeVia.frmVchSeries Then
                                               Told = True : Open.Close()
                                           End If
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmConfigVoucher).GetMethod("cmdAdd_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            Assert.False(Told)
        End Using
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And V1 = 9 And Name = 'Retail'").Fields("Code").Value)
        Try
            TestCompany.Exec("Insert Into GridSetting (SeriesCode, SrNo, GridID, Caption, width, Visible, Defwidth, DefSeq, FldType) Values (" & Code & ", 90, 'GrdTag_ListPricesU', 'List Prices U', 100, 0, 100, 90, 0)")
            Using G As New CybeVia.frmConfigGridSetting4
                G.tmpSeriesCode = Code
                G.Show()
                Assert.Equal(TestCompany.Rows("Select SeriesCode From GridSetting Where SeriesCode = 258").RecordCount + 1, G.KpGridV2.Grid.RowCount)
                Assert.Equal("10", G.txtShowRowInGrid.TextBox1.Text)
                G.KpGridV2.Grid.CurrentCell = Nothing
                GetType(CybeVia.KPGridV).GetMethod("DataGridView1_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(G.KpGridV2, {G.KpGridV2.Grid, New KeyPressEventArgs("a"c)})
                Assert.False(G.ListPriceOn.Visible)
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub() Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList().ForEach(Sub(Q) Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty}))
                    T.Start()
                    GetType(CybeVia.frmConfigGridSetting4).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(G, {G, EventArgs.Empty})
                End Using
            End Using
            Assert.Equal(2, CInt(TestCompany.Rows("Select Count(Distinct SrNo) As N From GridSetting Where SeriesCode = " & Code & " And GridID Like 'GrdTag_ListPriceSU'").Fields("N").Value))
        Finally
            TestCompany.Exec("Delete From GridSetting Where SeriesCode = " & Code)
            TestCompany.Exec("Delete From SeriesConfig Where Code = " & Code)
            TestCompany.Exec("Delete From SeriesConfig2 Where Code = " & Code)
            TestCompany.Exec("Delete From Master1 Where Code = " & Code)
        End Try
    End Sub

    Private Shared Sub Run(G As CybeVia.frmConfigGridSetting4, Handler As String)
        Dim M As MethodInfo = GetType(CybeVia.frmConfigGridSetting4).GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic)
        M.Invoke(G, If(M.GetParameters().Length = 1, {G.KpGridV2}, {G, EventArgs.Empty}))
    End Sub

    ' On the company's first series: Enter on the filled Field Type of the last shown row keeps the cursor there, and a
    ' cleared width leaves its column as it was; a column hidden (Hide) stays hidden through Move up, and Move up with
    ' every row above hidden, the first included, moves nothing.
    <Fact>
    Public Sub GridSetting_LastRowClearedWidthAndHiddenRows_AreTakenWithoutError()
        TestCompany.Open()
        Using G As New CybeVia.frmConfigGridSetting4 With {.tmpSeriesCode = 258}
            G.Show()
            Dim Rows = G.KpGridV2.Grid.Rows
            Dim Last As DataGridViewRow = Rows.Cast(Of DataGridViewRow).Last(Function(R) R.Visible)
            G.KpGridV2.Grid.CurrentCell = Last.Cells(5)
            Run(G, "KpGridV2_RowColEnter2")
            Assert.Equal(Last.Index, G.KpGridV2.Grid.CurrentRow.Index)
            Dim Width As Integer = G.KpGridV1.Grid.Columns(0).Width
            Rows(0).Cells(1).Value = ""
            Run(G, "KpGridV2_RowColEnter2")
            Assert.Equal(Width, G.KpGridV1.Grid.Columns(0).Width)
            Rows(0).Cells(1).Value = Width

            Dim Shown = Rows.Cast(Of DataGridViewRow).Where(Function(R) R.Visible).Select(Function(R) R.Index).ToList()
            G.KpGridV2.Grid.CurrentCell = Rows(Shown(2)).Cells(0)
            Dim Tag As String = Rows(Shown(2)).Cells(4).Value
            Run(G, "Button4_Click")
            G.KpGridV2.Grid.CurrentCell = Rows(Shown(4)).Cells(0)
            Run(G, "cmdUp_Click")
            Assert.False(G.KpGridV1.Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(C) CStr(C.Tag) = Tag).Visible)

            Dim K As Integer = Rows.Cast(Of DataGridViewRow).First(Function(R) R.Visible And R.Index >= 2).Index
            For Each R As DataGridViewRow In Rows.Cast(Of DataGridViewRow).Where(Function(W) W.Visible And W.Index < K).ToList()
                G.KpGridV2.Grid.CurrentCell = R.Cells(0)
                Run(G, "Button4_Click")
            Next
            G.KpGridV2.Grid.CurrentCell = Rows(K).Cells(0)
            Run(G, "cmdUp_Click")
            Assert.Equal(K, G.KpGridV2.Grid.CurrentRow.Index)
        End Using
    End Sub

    ' A save whose width cell holds text tells so and keeps the screen, with nothing written (it ran the save again,
    ' which threw out of the screen).
    <Fact>
    Public Sub GridSetting_SaveWithATextWidth_TellsAndWritesNothing()
        TestCompany.Open()
        Dim Stored As String = TestCompany.Rows("Select width From GridSetting Where SeriesCode = 258 Order By SrNo").Fields("width").Value & ""
        Dim Told As New List(Of String)
        Using G As New CybeVia.frmConfigGridSetting4 With {.tmpSeriesCode = 258}
            G.Show()
            G.KpGridV2.Grid.Rows(0).Cells(1).Value = "abc"
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                               Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                           ElseIf TypeOf Open Is CybeVia.frmMsgOk Then
                                               Told.Add(CType(Open, CybeVia.frmMsgOk).lblTitle.Text) : Open.Close()
                                           End If
                                       Next
                                   End Sub
                T.Start()
                Run(G, "cmdSave_Click")
            End Using
            Assert.Equal({"Error !"}, Told.ToArray())
            Assert.True(G.Visible)
        End Using
        Assert.Equal(Stored, TestCompany.Rows("Select width From GridSetting Where SeriesCode = 258 Order By SrNo").Fields("width").Value & "")
    End Sub
End Class
