Partial Public Class frmVchItemRef
    ' A reference row's due date as its date box shows it, and back: the Nepali date in a company kept in the
    ' Nepali calendar, else the plain date (dd-MM-yyyy), as KPDate chooses. frmVchItemAdjRef uses them too.
    Friend Shared Function DueDateText(ByVal RomanDate As Object) As String
        If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then Return SetDate_2_RomanNepali(RomanDate)
        Return If(IsDate(RomanDate), Format(CDate(RomanDate), "dd-MM-yyyy"), "")
    End Function
    Friend Shared Function DueDateOf(ByVal DateText As Object) As Date
        If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then Return SetDateString_2_RomanDate(DateText)
        Return SetDateString_2_DateDDMM(DateText & "")
    End Function
End Class
