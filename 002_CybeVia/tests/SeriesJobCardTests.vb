' Checks that opening the series with alias SLRT and name Main in Series Configuration, then
' saving it with no edits, leaves its Enable Job Card Tracking switch on. The test turns the
' stored switch on and loads the series through the tree's private click handler. It then calls
' the form's save handler while a timer closes any modal window the save raises. Finally it reads
' the column back.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration opens a series on its saved Enable Job Card Tracking, so saving it unchanged keeps it (SeriesConfig B89).
Public Class SeriesJobCardTests
    <Fact>
    Public Sub OpenedSeries_SavedUnchanged_KeepsJobCardTracking()
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SLRT' And Name = 'Main'").Fields("Code").Value)
        ' The update below changes nothing when the series has no SeriesConfig row, so a row with
        ' only the code is inserted first.
        If TestCompany.Rows("Select Code From SeriesConfig Where Code = " & Code).EOF Then TestCompany.Exec("Insert Into SeriesConfig (Code) Values (" & Code & ")")
        TestCompany.Exec("Update SeriesConfig Set B89 = -1 Where Code = " & Code)
        Try
            Using F As New CybeVia.frmConfigVoucher
                F.Show()
                Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SLRT-Main")
                GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                Using T As New Timer With {.Interval = 200}
                    ' A WinForms timer ticks on the UI thread even while a modal dialog runs its
                    ' own message loop, so closing modal forms here lets the synchronous save call
                    ' return.
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               If Open.Modal Then Open.Close()
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
            End Using
            ' Any non-zero value counts as on, so the check is not tied to the -1 written above.
            Assert.NotEqual(0L, CLng(TestCompany.Rows("Select B89 From SeriesConfig Where Code = " & Code).Fields("B89").Value))
        Finally
            ' Leaves the switch off for tests that run later.
            TestCompany.Exec("Update SeriesConfig Set B89 = 0 Where Code = " & Code)
        End Try
    End Sub
End Class
