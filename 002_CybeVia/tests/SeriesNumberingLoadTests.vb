' Checks that opening the series with alias SLRT and name Main, then saving it untouched, writes
' back the same fifteen Master1 numbering columns. The test first stores fixed values and
' snapshots them as one pipe-joined string. It then drives the tree click and the save handler by
' reflection, with a timer closing any modal window the save raises. Last, it rebuilds the string
' from a fresh read and compares the two.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration opens a series on its own numbering, so saving it unchanged keeps that numbering (Master1's columns).
Public Class SeriesNumberingLoadTests
    <Fact>
    Public Sub OpenedSeries_SavedUnchanged_KeepsItsNumbering()
        TestCompany.Open()
        Const Cols As String = "V3, V4, V5, V6, V7, T1, T2, T3, T4, T40, V9, V10, V11, V12, V13"
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SLRT' And Name = 'Main'").Fields("Code").Value)
        ' Fixed values are written first, so the snapshot does not depend on what earlier tests
        ' left in these columns.
        TestCompany.Exec("Update Master1 Set V3 = 0, V4 = 1, V5 = 2, V6 = 1, V7 = 2, T1 = '-', T2 = 'R/', T3 = '', T4 = 'Few left', T40 = '0', V9 = 5, V10 = 900, V11 = 10, V12 = 50, V13 = 6 Where Code = " & Code)
        Dim Before As ADODB.Recordset = TestCompany.Rows("Select " & Cols & " From Master1 Where Code = " & Code)
        ' Trim drops the space Split leaves after each comma, and & "" turns a Null field into an
        ' empty string, so T3 = '' becomes an empty segment between two pipes.
        Dim Saved As String = String.Join("|", Cols.Split(","c).Select(Function(C) CStr(Before.Fields(C.Trim()).Value & "")))
        Using F As New CybeVia.frmConfigVoucher
            F.Show()
            Dim Node As TreeNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "SLRT-Main")
            GetType(CybeVia.frmConfigVoucher).GetMethod("SeriesTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.SeriesTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
            Using T As New Timer With {.Interval = 200}
                ' The timer lives only inside this Using block; disposing it stops the ticks once
                ' the save has returned.
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Open.Modal Then Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
        End Using
        Dim After As ADODB.Recordset = TestCompany.Rows("Select " & Cols & " From Master1 Where Code = " & Code)
        ' One joined string lets a single assertion cover all fifteen columns and show every
        ' differing value at once.
        Assert.Equal(Saved, String.Join("|", Cols.Split(","c).Select(Function(C) CStr(After.Fields(C.Trim()).Value & ""))))
    End Sub
End Class
