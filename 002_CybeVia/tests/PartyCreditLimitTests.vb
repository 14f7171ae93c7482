Imports GALRAZO.Tests
Imports Xunit

' Party Wise Credit Limit (frmConfigPartyCreditLimit): the extension days give the slab's end date from the start date.
Public Class PartyCreditLimitTests

    ' On a machine with month-first dates, 30 days from 01-04-2024 end on 30-04-2024 (the start was read as 4 January).
    <Fact>
    Public Sub ExtensionDays_OnAMonthFirstMachine_EndOnTheRightDate()
        TestCompany.Open()
        Dim Was As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using F As New CybeVia.frmConfigPartyCreditLimit
            Try
                F.Show()
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                F.txtDate.TextBox1.Text = "01-04-2024"
                F.txtSlabStart1.TextBox1.Text = "30"
                Assert.Equal("30-04-2024", F.Label6.Text)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = Was
            End Try
        End Using
    End Sub
End Class
