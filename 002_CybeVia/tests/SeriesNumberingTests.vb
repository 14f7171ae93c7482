' Checks that saving the series tagged PURC-Main writes to Master1 V7 the index of the embed
' option shown in the screen's box. The series is picked by setting the tree's selected node
' directly. The save handler runs by reflection while a timer closes modal windows. The stored
' index is then looked up in the box's own list.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Series Configuration's save keeps the numbering its screen shows: the embed option it writes (Master1 V7, which
' GetVchNumber reads) is the one shown in the box.
Public Class SeriesNumberingTests
    <Fact>
    Public Sub SavedSeries_KeepsTheEmbedOptionShown()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigVoucher
            F.Show()
            F.SeriesTV.SelectedNode = F.SeriesTV.Nodes.Cast(Of TreeNode)().SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)()).First(Function(N) CStr(N.Tag) = "PURC-Main")
            F.KpGroup2.Visible = True
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Open.Modal Then Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmConfigVoucher).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            ' V7 is used as an index into the box's list: with V7 = 2, the third list entry must
            ' equal the text shown.
            Dim V7 As Integer = CInt(TestCompany.Rows("Select V7 from Master1 where Code = 251").Fields("V7").Value)
            Assert.Equal(F.txtEmbYear.TextBox1.Text, CStr(F.txtEmbYear.ListBox1.Items(V7)))
        End Using
    End Sub
End Class
