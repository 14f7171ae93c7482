Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' A date typed without separators, or text that is no date (a letter typed on the batch settings' date cell, a
' year with a letter), in a KPText date box (as the work order references dialog's due date) is refused on Enter.
Public Class KPTextDateTests
    <Fact>
    Public Sub KPText_DateWithoutSeparators_IsRefusedAndTheBoxKeepsItsDate()
        For Each Typed As String In {"05042026", "x", "01-04-20x6"}
            Using c As New KPText With {.TextELoadType = TextELoadType.DateText, .TextLoadDateType = TextELoadDateType.DateAnyYear, .TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY}
                c.TextDateBefore = New Date(2026, 4, 1)
                Dim Passed As Boolean = False
                AddHandler c.Text_KeyDown, Sub(s, e) Passed = True
                c.TextBox1.Text = Typed
                GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {New KeyEventArgs(Keys.Enter)})
                Assert.False(Passed, Typed)
                Assert.NotEqual(Typed, c.TextBox1.Text)
            End Using
        Next
    End Sub

    ' A typed date whose month is past 12, whose year is past 9999 or with a part too long for any of them
    ' (a day and month typed in front of the box's own date) is refused, not thrown on (ChkDate, every date box's check).
    <Fact>
    Public Sub ChkDate_MonthOrYearOutOfRange_IsRefused()
        For Each Typed As String In {"01-13-2026", "01-04-202026", "3004202610-04-2026"}
            Assert.False(CybeVia.CompInfo.ChkDate(Typed, True), Typed)
        Next
    End Sub

    ' An any-year date box (an account's date of birth, Bulk Printing's dates) shows the date a day typed alone completes to.
    <Fact>
    Public Sub KPTextBox_AnyYearDayTypedAlone_ShowsTheCompletedDate()
        Using c As New KPTextBox With {.TextLoadType = TextLoadType.DateText, .TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear}
            CybeVia.CompInfo.LastCheckDate = "01-04-2026"
            c.TextBox1.Text = "02"
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c.TextBox1, {New KeyPressEventArgs(ChrW(13))})
            Assert.Equal("02-04-2026", c.TextBox1.Text)
        End Using
    End Sub
End Class
