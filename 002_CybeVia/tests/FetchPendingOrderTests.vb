' Seeds two pending order lines whose dates swap day and month, switches the thread to a day-first
' culture, and calls the picker's private date filter directly through reflection before reading
' the list it fills. The culture is restored in Finally whether the assertion passes or not.
Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The pending-order picker (frmFetchPendingOrderVch) on GALRAZO's shared test company, in the program's day-first
' culture.
Public Class FetchPendingOrderTests
    ' A Date filter of 05-04-2024 lists the pending line of 5 April, not the one of 4 May.
    <Fact>
    Public Sub DateFilter_DayFirstDate_ListsThatDaysLine()
        TestCompany.Open()
        ' Emptying the table first leaves only the two seeded lines for the filter to match.
        GlobalConstant.KP_Query("Delete from tempPendingRefDet", 2)
        For Each L As Object() In {New Object() {701, New Date(2024, 4, 5)}, New Object() {702, New Date(2024, 5, 4)}}
            ' One number fills refcode, vchcode and refno, and one date fills dated, duedate and
            ' NepaliDate, so the second column identifies the line.
            GlobalConstant.KP_Query("Insert into tempPendingRefDet (refcode, srno, vchcode, itemsrno, refno, itemname, partyname, pendingqty, dated, duedate, NepaliDate) values (?, 0, ?, 1, ?, 'FPO Item', 'FPO Party', 5, ?, ?, ?)", 2, L(0), L(0), L(0), L(1), L(1), L(1))
        Next
        ' Kept so that later tests on this thread do not parse dates day-first.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Try
            Using F As New CybeVia.frmFetchPendingOrderVch
                ' The filter takes the field, the condition and the value.
                F.GetType().GetMethod("LoadJobWorkOutVchfltr", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {"Date", "Having", "05-04-2024"})
                Assert.Equal({"701"}, F.MastList.Items.Cast(Of ListViewItem)().Select(Function(x) x.SubItems(1).Text).ToArray())
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Class
