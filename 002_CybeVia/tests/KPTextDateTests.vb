Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' A date typed without separators in a KPText date box (as the work order references dialog's due date).
Public Class KPTextDateTests
    <Fact>
    Public Sub KPText_DateWithoutSeparators_IsRefusedAndTheBoxKeepsItsDate()
        Using c As New KPText With {.TextELoadType = TextELoadType.DateText, .TextLoadDateType = TextELoadDateType.DateAnyYear, .TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY}
            c.TextDateBefore = New Date(2026, 4, 1)
            Dim Passed As Boolean = False
            AddHandler c.Text_KeyDown, Sub(s, e) Passed = True
            c.TextBox1.Text = "05042026"
            GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {New KeyEventArgs(Keys.Enter)})
            Assert.False(Passed)
            Assert.NotEqual("05042026", c.TextBox1.Text)
        End Using
    End Sub

    ' A typed date whose month is past 12 or whose year is past 9999 is refused, not thrown on (ChkDate, every date box's check).
    <Fact>
    Public Sub ChkDate_MonthOrYearOutOfRange_IsRefused()
        For Each Typed As String In {"01-13-2026", "01-04-202026"}
            Assert.False(CybeVia.CompInfo.ChkDate(Typed, True), Typed)
        Next
    End Sub
End Class
