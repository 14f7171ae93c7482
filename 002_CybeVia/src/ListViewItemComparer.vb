' Sorts ListView rows by the text of one subitem column, comparing each pair as numbers, dates or
' plain strings, and reverses the sign for descending order.
Imports System.Collections
Imports System.Windows.Forms

Public Class ListViewItemComparer
    Implements IComparer
    ''' <summary>
    ''' Zero-based index into each item's SubItems.
    ''' </summary>
    Private col As Integer
    Private order As SortOrder

    Public Sub New()
        col = 0
        order = SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        col = column
        Me.order = order
    End Sub

    ''' <summary>
    ''' Compares the column as numbers when both items are numeric, otherwise as dates, then text; if either item fails date parsing,
    ''' both fall back together.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim returnVal As Integer
        Try
            Dim dte1 As DateTime, dte2 As DateTime
            ' Throwing here skips date parsing, so two numeric texts, which DateTime.Parse might
            ' read as dates, go straight to the numeric branch in the Catch.
            If IsNumeric(DirectCast(x, ListViewItem).SubItems(col).Text) And IsNumeric(DirectCast(y, ListViewItem).SubItems(col).Text) Then Throw New FormatException()
            dte1 = DateTime.Parse(DirectCast(x, ListViewItem).SubItems(col).Text)
            dte2 = DateTime.Parse(DirectCast(y, ListViewItem).SubItems(col).Text)

            returnVal = DateTime.Compare(dte1, dte2)
        Catch ex As Exception
            If IsNumeric(DirectCast(x, ListViewItem).SubItems(col).Text) And IsNumeric(DirectCast(y, ListViewItem).SubItems(col).Text) Then
                ' Val compares by numeric value, so "10" against "9" gives 1 rather than the -1 a
                ' text comparison would give.
                returnVal = Val(DirectCast(x, ListViewItem).SubItems(col).Text).CompareTo(Val(DirectCast(y, ListViewItem).SubItems(col).Text))
            Else
                returnVal = String.Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
            End If
        End Try
        If order = SortOrder.Descending Then
            ' Negating turns, for example, 1 into -1, so the larger value sorts first.
            returnVal *= -1
        End If
        Return returnVal
    End Function
End Class
