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
End Class
