Imports System.Windows.Forms
Imports Xunit

' Open Company's list sorts a clicked column with ListViewItemComparer, as its ColumnClick does. The Size (MB)
' column holds numbers such as 3.5 and 3.12, which sort by value, not as the dates they also read as.
Public Class CompanyListSortTests
    <Fact>
    Public Sub SizeColumn_SortsAscending_ByValue()
        Using L As New ListView()
            L.CreateControl()   ' a list without its window sorts nothing
            For Each Size As String In {"3.5", "3.12", "7"}
                L.Items.Add(New ListViewItem({"Company " & Size, Size}))
            Next
            L.ListViewItemSorter = New CybeVia.ListViewItemComparer(1, SortOrder.Ascending)
            L.Sort()
            Assert.Equal({"3.12", "3.5", "7"}, L.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text).ToArray())
        End Using
    End Sub
End Class
