''' <summary>
''' Wraps a TextBox as a date entry box that shows one stored date, TextDateBefore, in Roman or
''' Nepali form, using the configured part order and separator, and lets the user type a new date.
''' LoadDate writes the stored date into the box. When the open company uses Nepali dates, it first
''' looks up the matching row in the Nepalidate table through C_EQ. Setting TextDateBefore calls
''' LoadDate. On Enter, and on Tab, which PreviewKeyDown turns into an Enter, TextBox1_KeyDown
''' splits the typed text, fills blank parts from the stored ones and commits the result.
''' TextBox1_Validated and ccValid then keep the date between TextDateStart and TextDateEnd and
''' before the demo cut-off, which HandleCreated derives from the company's financial year. The
''' shared WaitEnterResponse and EnterKey_NotValid flags link the key, focus and validation
''' handlers, so keys that arrive while an Enter is being checked are ignored.
''' </summary>
Public Class KPDate

    ''' <summary>
    ''' Raised as the last step of TextBox1_KeyDown, so hosts see the key only after any Enter
    ''' parsing has updated TextDateBefore. Keys that take an early exit there (arrows, Alt/Ctrl, a
    ''' refused any-year Enter) never raise it.
    ''' </summary>
    Public Event Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Text_Validate(ByVal sender As Object)
    ''' <summary>
    ''' TextBox1_Validated raises this with "Lic_Demo" and True when it refuses a date, whether for
    ''' the demo limit or the range, and with "Valid" and False once the date is accepted.
    ''' </summary>
    Public Event Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean)
    ''' <summary>
    ''' Raised by ccValid with "Error_1" and True when an any-year date falls outside
    ''' TextDateStart..TextDateEnd; it carries no sender.
    ''' </summary>
    Public Event Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean)
    ''' <summary>
    ''' Forwards every TextBox1.TextChanged, including the rewrites LoadDate makes after each
    ''' accepted or restored date.
    ''' </summary>
    Public Event Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Only DateText turns on the parsing in KeyDown, the rendering in LoadDate and the checks in
    ''' Validated and ccValid.
    ''' </summary>
    Private myTextLoadType As KPDateLoadType
    ''' <summary>
    ''' Chooses the rule set: DateFinYear and DateAnyYear are rendered by LoadDate and
    ''' range-checked, and DateCreateCompany is parsed on Enter but left alone by LoadDate.
    ''' </summary>
    Private myTextLoadDateType As KPDateType
    Private myKPDateFormat As KPDateFormat
    ''' <summary>
    ''' Says whether the typed numbers are Roman or Nepali day, month and year. LoadDate and
    ''' HandleCreated set it from the open company's date type, and KeyDown reads it to pick which
    ''' set of parts to fill.
    ''' </summary>
    Private myKPDateStyle As KPDateStyle
    ''' <summary>
    ''' Recorded on each KeyDown and read by KeyPress, so a modified key never triggers the
    ''' clear-on-first-key behaviour.
    ''' </summary>
    Private ControlShiftAltPress As Boolean
    ''' <summary>
    ''' False after GotFocus; Home, Left or Right sets it True. While it is False, the first
    ''' character typed with the caret at the start empties the box, so the typing replaces the
    ''' shown date.
    ''' </summary>
    Private FirsttimeKeypress As Boolean
    Private validate_date As Boolean
    Private tmpGotFocusValue As String
    ''' <summary>
    ''' Set by KeyDown and KeyPress; TextBox1_Validated runs its date checks only when it is True.
    ''' </summary>
    Private tmpFirstTimeKeyPress As Boolean
    ''' <summary>
    ''' Re-entry guard for PreviewKeyDown while it feeds a synthetic Enter into KeyDown.
    ''' </summary>
    Private EnterOkForLostFocus As Boolean
    ''' <summary>
    ''' Last date accepted by the financial-year validation. It stays at its default, which equals
    ''' Nothing, until the first acceptance, and refused dates fall back to it.
    ''' </summary>
    Private LastTakenDate As Date

    ''' <summary>
    ''' The committed date. Writes through TextDateBefore re-render the box through LoadDate; the
    ''' few direct writes to this field are followed by an explicit LoadDate.
    ''' </summary>
    Private MyTextDateBefore As Date = CDate("01-apr-2020")
    Private MyNepaliDateFY_Start As Date = CDate("1-Dec-2076")
    ''' <summary>
    ''' Nepali parts filled from Nepalidate rows by LoadDate and KeyDown. On Enter they also stand
    ''' in for any part left blank when the style is Nepali.
    ''' </summary>
    Private myNepaliYear As Long = 2076
    Private myNepaliMonth As Long = 12
    Private myNepaliDay As Long = 19
    ''' <summary>
    ''' Roman parts, used on Enter as defaults for blank parts when the style is Roman; the
    ''' financial-year branch reloads them from TextDateBefore first.
    ''' </summary>
    Private myRomanYear As Long = 2020
    Private myRomanMonth As Long = 4
    Private myRomanDay As Long = 1
    ''' <summary>
    ''' Formatted copies of the date that LoadDate and KeyDown keep for hosts; they are not read
    ''' back to set the date.
    ''' </summary>
    Private myRomanDateText As String = "01-04-2020"
    Private myNepaliDateText As String = "18-12-2079"
    Private myTextLocked As KPDateLocked
    Private myTextAlign As KPDateAlign
    ''' <summary>
    ''' Inclusive range enforced by Validated and ccValid. For financial-year boxes HandleCreated
    ''' replaces these defaults from the company's books.
    ''' </summary>
    Private MyTextDateStart As Date = CDate("15-Aug-1947")
    Private MyTextDateEnd As Date = CDate("01-apr-2099")
    ''' <summary>
    ''' Demo cut-off: with a demo licence, dates on or after it are refused, so the last day that
    ''' can be entered is the one before it.
    ''' </summary>
    Private MyTextDateDemo As Date = Now

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property KPDateLoadType() As KPDateLoadType
        Get
            Return myTextLoadType
        End Get
        Set(ByVal value As KPDateLoadType)
            myTextLoadType = value
        End Set
    End Property

    Public Property TextLoadDateType() As KPDateType
        Get
            Return myTextLoadDateType
        End Get
        Set(ByVal value As KPDateType)
            myTextLoadDateType = value

        End Set
    End Property

    Public Property TextLoadDateFormat() As KPDateFormat
        Get
            Return myKPDateFormat
        End Get
        Set(ByVal value As KPDateFormat)
            myKPDateFormat = value

        End Set
    End Property

    Public Property TextDateStyle() As KPDateStyle
        Get
            Return myKPDateStyle
        End Get
        Set(ByVal value As KPDateStyle)
            myKPDateStyle = value

        End Set
    End Property

    ''' <summary>
    ''' Raw access to the box text. Setting it shows the text but does not parse it or change
    ''' TextDateBefore.
    ''' </summary>
    Public Property TextControl() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this always re-runs LoadDate. As a result, every assignment in KeyDown and Validated
    ''' also rewrites TextBox1.Text in the configured order and separator.
    ''' </summary>
    Public Property TextDateBefore() As Date
        Get
            Return MyTextDateBefore
        End Get
        Set(ByVal value As Date)
            MyTextDateBefore = value
            LoadDate()
        End Set
    End Property

    Public Property NepaliDateFY_Start() As Date
        Get
            Return MyNepaliDateFY_Start
        End Get
        Set(ByVal value As Date)
            MyNepaliDateFY_Start = value
        End Set
    End Property

    ''' <summary>
    ''' Kept current by the Nepalidate lookups in LoadDate and KeyDown.
    ''' </summary>
    Public Property NepaliYear() As Long
        Get
            Return myNepaliYear
        End Get
        Set(ByVal value As Long)
            myNepaliYear = value
        End Set
    End Property

    Public Property NepaliMonth() As Long
        Get
            Return myNepaliMonth
        End Get
        Set(ByVal value As Long)
            myNepaliMonth = value
        End Set
    End Property

    Public Property NepaliDay() As Long
        Get
            Return myNepaliDay
        End Get
        Set(ByVal value As Long)
            myNepaliDay = value
        End Set
    End Property

    Public Property RomanYear() As Long
        Get
            Return myRomanYear
        End Get
        Set(ByVal value As Long)
            myRomanYear = value
        End Set
    End Property

    Public Property RomanMonth() As Long
        Get
            Return myRomanMonth
        End Get
        Set(ByVal value As Long)
            myRomanMonth = value
        End Set
    End Property

    Public Property RomanDay() As Long
        Get
            Return myRomanDay
        End Get
        Set(ByVal value As Long)
            myRomanDay = value
        End Set
    End Property

    ''' <summary>
    ''' Written by LoadDate and by the Nepali financial-year Enter path in the same part order as
    ''' the box.
    ''' </summary>
    Public Property RomanDateText() As String
        Get
            Return myRomanDateText
        End Get
        Set(ByVal value As String)
            myRomanDateText = value
        End Set
    End Property

    ''' <summary>
    ''' Filled only when the company keeps Roman dates but is flagged as Nepali, so its Nepali
    ''' equivalent is available alongside the Roman text.
    ''' </summary>
    Public Property NepaliDateText() As String
        Get
            Return myNepaliDateText
        End Get
        Set(ByVal value As String)
            myNepaliDateText = value
        End Set
    End Property

    ''' <summary>
    ''' LockTrue blocks typing in KeyPress and colours the box red; ModifyTrue skips the demo check
    ''' in Validated; the range check in Validated runs only for LockFalse.
    ''' </summary>
    Public Property TextLocked() As KPDateLocked
        Get
            Return myTextLocked
        End Get
        Set(ByVal value As KPDateLocked)
            myTextLocked = value
        End Set
    End Property

    Public Property TextAlign() As KPDateAlign
        Get
            Return myTextAlign
        End Get
        Set(ByVal value As KPDateAlign)
            myTextAlign = value


        End Set
    End Property

    ''' <summary>
    ''' Writes MyTextDateBefore into TextBox1 according to TextLoadDateType and TextLoadDateFormat.
    ''' For financial-year boxes in a Nepali-date company it shows the Nepali date taken from the
    ''' Nepalidate row. It does nothing unless the load type is DateText, and nothing for
    ''' DateCreateCompany.
    ''' </summary>
    Private Sub LoadDate()
        Dim rc As New ADODB.Recordset
        Dim dateFormat1 As String
        Dim dateFormat2 As String
        Dim dateFormat3 As String
        Dim dateFormat4 As String
        Dim dateSeparate As String


        ' Starts as "-" and takes the configured separator if it is minus, slash or point; any
        ' other setting keeps "-".
        dateSeparate = "-"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Minus Then
            dateSeparate = "-"
        End If
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Slash Then
            dateSeparate = "/"
        End If

        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Point Then
            dateSeparate = "."
        End If

        If KPDateLoadType = KPDateLoadType.DateText Then

            ' Example: 1 Apr 2020 with a slash separator renders as "01/04/2020". The Nepali
            ' lookup below may then replace it.
            If TextLoadDateType = KPDateType.DateAnyYear And TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                dateFormat1 = "dd-MM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat1), "-", dateSeparate)
                ' Without an open company, only the Roman text written above remains.
                If CurrentCompOpen Then
                    If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                        TextDateStyle = KPDateStyle.Nepali
                        ' The Access-style #...# literal uses the full month name, for example
                        ' #1-April-2020#, to find the row whose RomanDate matches.
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        ' With no matching row, the box keeps the Roman text written above and the
                        ' Nepali parts keep their old values.
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            TextBox1.Text = NepaliDay.ToString.PadLeft(2, "0") & dateSeparate & NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & NepaliYear.ToString.PadLeft(4, "0")
                        End If
                    Else
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                    End If
                End If
                ' RomanDateText is set even when no company is open, in day-month-year order with
                ' the chosen separator.
                RomanDateText = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
            ElseIf TextLoadDateType = KPDateType.DateAnyYear And TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                dateFormat2 = "MM-dd-yyyy"
                ' Example: 1 Apr 2020 gives "04-01-2020" before the separator swap. There is no
                ' Nepali lookup in this branch.
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat2), "-", dateSeparate)
            ElseIf TextLoadDateType = KPDateType.DateAnyYear And TextLoadDateFormat = KPDateFormat.DateMMMYYYY Then
                dateFormat3 = "MMM-yyyy"
                ' Month-name format: 1 Apr 2020 gives "Apr-2020" under a culture that abbreviates
                ' April as "Apr", and "Apr/2020" with a slash separator.
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat3), "-", dateSeparate)
            ElseIf TextLoadDateType = KPDateType.DateFinYear And TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                ' Unlike the any-year branch, the box is not filled first. With no open company,
                ' or no Nepali row, it keeps whatever text it had.
                If CurrentCompOpen Then
                    If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                        TextDateStyle = KPDateStyle.Nepali
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            TextBox1.Text = NepaliDay.ToString.PadLeft(2, "0") & dateSeparate & NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & NepaliYear.ToString.PadLeft(4, "0")
                        End If
                    ElseIf CompanyInfoIxdatix.CompanyDateType = CompanyDateType_RomanDate And CompanyInfoIxdatix.NepaliCompany Then
                        ' A Roman-date company flagged as Nepali shows the Roman date but still
                        ' looks up the Nepali one and keeps it in NepaliDateText.
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            NepaliDateText = NepaliDay.ToString.PadLeft(2, "0") & dateSeparate & NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & NepaliYear.ToString.PadLeft(4, "0")
                        End If
                    Else
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                    End If
                End If
                RomanDateText = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
            ElseIf TextLoadDateType = KPDateType.DateFinYear And TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                If CurrentCompOpen Then
                    If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                        TextDateStyle = KPDateStyle.Nepali
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            ' Month-first order applies to the Nepali parts too: Nepali day 5,
                            ' month 12, year 2076 shows as "12-05-2076" with "-".
                            TextBox1.Text = NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & NepaliDay.ToString.PadLeft(2, "0") & dateSeparate & NepaliYear.ToString.PadLeft(4, "0")
                        End If
                    ElseIf CompanyInfoIxdatix.CompanyDateType = CompanyDateType_RomanDate And CompanyInfoIxdatix.NepaliCompany Then
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value

                            NepaliDateText = NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & NepaliDay.ToString.PadLeft(2, "0") & dateSeparate & NepaliYear.ToString.PadLeft(4, "0")
                        End If
                    Else
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                    End If
                End If

                RomanDateText = TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
            ElseIf TextLoadDateType = KPDateType.DateFinYear And TextLoadDateFormat = KPDateFormat.DateYYYYMMDD Then
                If CurrentCompOpen Then
                    If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                        TextDateStyle = KPDateStyle.Nepali
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            ' Year-first order: Nepali 5/12/2076 shows as "2076-12-05".
                            TextBox1.Text = NepaliYear.ToString.PadLeft(4, "0") & dateSeparate & NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & myNepaliDay.ToString.PadLeft(2, "0")
                        End If

                    ElseIf CompanyInfoIxdatix.CompanyDateType = CompanyDateType_RomanDate And CompanyInfoIxdatix.NepaliCompany Then
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Year.ToString.PadLeft(4, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0")
                        rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & TextDateBefore.Day & "-" & MonthName(TextDateBefore.Month, False) & "-" & TextDateBefore.Year & "# ", 1)
                        If rc.RecordCount > 0 Then
                            NepaliDay = rc.Fields("NepaliDay").Value
                            NepaliMonth = rc.Fields("NepaliMonth").Value
                            NepaliYear = rc.Fields("NepaliYear").Value
                            NepaliDateText = NepaliYear.ToString.PadLeft(4, "0") & dateSeparate & NepaliMonth.ToString.PadLeft(2, "0") & dateSeparate & myNepaliDay.ToString.PadLeft(2, "0")
                        End If
                    Else
                        TextDateStyle = KPDateStyle.Roman
                        TextBox1.Text = TextDateBefore.Year.ToString.PadLeft(4, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0")
                    End If
                End If


                RomanDateText = TextDateBefore.Year.ToString.PadLeft(4, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Day.ToString.PadLeft(2, "0")
            ElseIf TextLoadDateType = KPDateType.DateFinYear And TextLoadDateFormat = KPDateFormat.DateMMMYYYY Then
                ' Same month-and-year rendering as the any-year case, with no Nepali lookup.
                dateFormat4 = "MMM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat4), "-", dateSeparate)
            End If
        End If
    End Sub

    Public Property TextDateStart() As Date
        Get
            Return MyTextDateStart
        End Get
        Set(ByVal value As Date)
            MyTextDateStart = value
        End Set
    End Property

    Public Property TextDateEnd() As Date
        Get
            Return MyTextDateEnd
        End Get
        Set(ByVal value As Date)
            MyTextDateEnd = value
        End Set
    End Property

    Public Property TextDateDemo() As Date
        Get
            Return MyTextDateDemo
        End Get
        Set(ByVal value As Date)
            MyTextDateDemo = value
        End Set
    End Property

    ''' <summary>
    ''' Highlights the box and puts the caret at the start, which arms the clear-on-first-key rule
    ''' in KeyPress. It also resets FirsttimeKeypress and the shared EnterKey_NotValid flag for the
    ''' new entry.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        FirsttimeKeypress = False
        EnterKey_NotValid = False
        TextBox1.SelectionStart = 0
        TextBox1.BackColor = Color.Silver
        ' A locked box shows red instead of silver as soon as it takes focus.
        If Me.TextLocked = KPDateLocked.LockTrue Then
            TextBox1.BackColor = Color.Red
            TextBox1.SelectionStart = 0
        Else
        End If
    End Sub

    ''' <summary>
    ''' Runs once the TextBox has a window handle. It fills an empty box and, for financial-year
    ''' boxes in an open company, derives the format, style and the start, end and demo bounds.
    ''' </summary>
    Private Sub TextBox1_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.HandleCreated
        If KPDateLoadType = KPDateLoadType.DateText And TextBox1.Text = "" Then
            ' An empty box gets 1 April of the current year; the Date is turned into text by the
            ' current culture, not by LoadDate.
            TextBox1.Text = New Date(Now.ToString("yyyy"), "04", "01")
        End If

        If CurrentCompOpen And TextLoadDateType = KPDateType.DateFinYear Then

            ' The configured date format is cast onto KPDateFormat, so its numbering must match
            ' that enum.
            TextLoadDateFormat = CType(GlobalConstant.ConfDefaultInfoVij.DateFormat, KPDateFormat)

            If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                TextDateStyle = KPDateStyle.Nepali
                Dim rc As New ADODB.Recordset
                ' FYBegin's day, month and year are matched against the Nepali columns to find the
                ' Roman date on which the books start.
                rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.FYBegin.Day & " and NepaliMonth = " & CompanyInfoIxdatix.FYBegin.Month & " and NepaliYear = " & CompanyInfoIxdatix.FYBegin.Year & " ", 1)
                If rc.RecordCount > 0 Then
                    TextDateStart = CDate(rc.Fields("RomanDate").Value)

                    ' One year on, minus a day: a start of 1 Apr 2020 gives an end of 31 Mar 2021.
                    TextDateEnd = DateAdd("d", -1, DateAdd("yyyy", 1, TextDateStart))
                    If GlobalConstant.Lic_Demo Then
                        ' 31 days on, minus one: a start of 1 Apr 2020 gives 1 May 2020. Dates
                        ' from 1 May on are refused, which leaves 1–30 April, the 30 days the
                        ' message mentions.
                        TextDateDemo = DateAdd("d", -1, DateAdd("d", 31, TextDateStart))
                    Else
                        TextDateDemo = DateAdd("d", -1, DateAdd("yyyy", 1, TextDateStart))
                    End If
                End If
            Else
                TextDateStyle = KPDateStyle.Roman
                ' The start is BooksFrom_Roman, but the end is counted from FYBegin, so the two
                ' can differ when the books start mid-year.
                TextDateStart = CompanyInfoIxdatix.BooksFrom_Roman
                TextDateEnd = DateAdd("d", -1, DateAdd("yyyy", 1, CompanyInfoIxdatix.FYBegin))
                If GlobalConstant.Lic_Demo Then
                    TextDateDemo = DateAdd("d", -1, DateAdd("d", 31, CompanyInfoIxdatix.BooksFrom_Roman))
                Else
                    TextDateDemo = DateAdd("d", -1, DateAdd("yyyy", 1, CompanyInfoIxdatix.BooksFrom_Roman))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A Tab is replayed as an Enter KeyDown before focus moves, so tabbing out commits the typed
    ''' date just as Enter does.
    ''' </summary>
    Private Sub TextBox1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextBox1.PreviewKeyDown
        If e.KeyCode = Keys.Tab And Not EnterOkForLostFocus Then
            EnterOkForLostFocus = True
            ' The flag is raised around the call, so a Tab seen while the synthetic Enter is being
            ' handled does not start a second one.
            TextBox1_KeyDown(sender, New KeyEventArgs(Keys.Enter))
            EnterOkForLostFocus = False

        End If
    End Sub

    ''' <summary>
    ''' Handles navigation keys, copy and the calculator. On Enter it parses the typed text into
    ''' day, month and year for create-company and financial-year boxes and commits it to
    ''' TextDateBefore. Any-year boxes are checked through ccValid.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Dim rc As New ADODB.Recordset
        ' While an Enter is being checked, further keys are dropped; KeyUp on Enter, LostFocus and
        ' the Validated handlers clear the flag.
        If WaitEnterResponse Then Exit Sub
        Dim tmpStr() As String
        Dim tmpString1 As String

        Dim myText As String

        Dim dateSeparate As String

        ' Marks that a key reached this box, which TextBox1_Validated needs before it checks
        ' anything.
        tmpFirstTimeKeyPress = True

        ' This separator is used only for RomanDateText in the Nepali financial-year path; the
        ' parsed text is always rebuilt with "-".
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Minus Then
            dateSeparate = "-"
        End If
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Slash Then
            dateSeparate = "/"
        End If

        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Point Then
            dateSeparate = "."
        End If

        If e.Alt Or e.Control Or e.Shift Then
            ControlShiftAltPress = True
        Else
            ControlShiftAltPress = False
        End If

        If (e.Alt Or e.Control) And e.KeyCode = 70 Then Exit Sub ' Find Alt+F

        If e.Alt Or e.Control Then Exit Sub 'Any other Alt+Cntrl

        ' Home, Left or Right means the user is editing the shown text, so the first character
        ' typed no longer clears it.
        If e.KeyCode = Keys.Home Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then FirsttimeKeypress = True

        If (e.Control Or e.Control) And e.KeyCode = Keys.C Then
            If TextBox1.SelectedText = "" Then Exit Sub
            Try
                Clipboard.SetData(DataFormats.Text, TextBox1.SelectedText)
            Catch ex As Exception
            End Try
            Exit Sub
        End If


        ' F10 opens the calculator modally and then disposes of it; processing continues
        ' afterwards.
        If e.KeyCode = Keys.F10 Then   ' F10=> Show Calculator
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
        End If

        ' Up, or Left with the caret already at the start, moves to the previous control via
        ' Shift+Tab.
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{TAB}")
            TextBox1.SelectionStart = 0
            Exit Sub
        End If

        If e.KeyCode = Keys.Left And TextBox1.SelectionStart = 0 Then
            SendKeys.Send("+{TAB}")
            TextBox1.SelectionStart = 0
            Exit Sub
        End If

        ' Right at the end of the text, or Down, moves to the next control.
        If e.KeyCode = Keys.Right And Len(TextBox1.Text) = TextBox1.SelectionStart Then
            SendKeys.Send("{TAB}")
            TextBox1.SelectionStart = 0
            Exit Sub
        End If

        If e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
            TextBox1.SelectionStart = 0
            Exit Sub
        End If

        ' An any-year Enter is checked by ccValid right away. On refusal the key stops here and
        ' Text_KeyDown is not raised; on success the flag stays up until KeyUp.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateAnyYear Then
            If e.KeyCode = Keys.Return Then
                WaitEnterResponse = True
                If Not ccValid() Then
                    WaitEnterResponse = False
                    Exit Sub
                End If
            End If
        End If

        ' Create-company parsing: blank parts come from the stored Roman or Nepali parts, not from
        ' TextDateBefore.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateCreateCompany Then
            If e.KeyCode = Keys.Return Then
                ' Text longer than 10 characters is dropped, so all three parts fall back to the
                ' stored values.
                If Len(TextBox1.Text) > 10 Then TextBox1.Text = ""
                ' The appended "//" makes sure the split gives at least three parts. For example,
                ' "5" becomes {"5","",""}, so tmpStr(1) and tmpStr(2) always exist.
                myText = TextBox1.Text & "//"
                ' Any of point, slash, minus or space separates the parts, whatever the configured
                ' separator: "5/4/24//" splits into {"5","4","24","",""}.
                tmpStr = myText.Split(".", "/", "-", " ")

                tmpString1 = "-"
                If GlobalConstant.DateSeparator_Minus = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "-"
                End If
                If GlobalConstant.DateSeparator_Point = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "."
                End If
                If GlobalConstant.DateSeparator_Slash = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "/"
                End If
                If TextDateStyle = KPDateStyle.Roman Then
                    If TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                        ' An empty part equals Nothing in a Visual Basic string comparison, so it
                        ' takes the stored value. With stored 1-4-2020, typing "5" gives
                        ' "05-04-2020".
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanDay.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanYear.ToString.PadLeft(4, "0")
                        ' A two-digit year gets "20" in front, so "24" becomes 2024; one- or
                        ' three-digit years are only zero-padded.
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        ' The text parts are converted to the Long fields here. KeyPress lets only
                        ' digits and separators into the box.
                        RomanDay = tmpStr(0)
                        RomanMonth = tmpStr(1)
                        RomanYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanDay.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        RomanMonth = tmpStr(0)
                        RomanDay = tmpStr(1)
                        RomanYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateYYYYMMDD Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanYear.ToString.PadLeft(4, "0")
                        If tmpStr(0).Length = 2 Then tmpStr(0) = "20" & tmpStr(0)
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanDay.ToString.PadLeft(2, "0")
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(4, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(2, "0")
                        RomanYear = tmpStr(0)
                        RomanMonth = tmpStr(1)
                        RomanDay = tmpStr(2)
                    End If
                    ' An impossible date such as 31-02-2024 makes New Date throw. The entry is refused:
                    ' TextDateBefore keeps its previous value, and the parts and the box show it again.
                    Try
                        ' For DateCreateCompany, LoadDate matches none of its branches, so the
                        ' text written above stays as typed and padded.
                        TextDateBefore = New Date(RomanYear, RomanMonth, RomanDay)
                    Catch ex As Exception
                        RomanDay = TextDateBefore.Day : RomanMonth = TextDateBefore.Month : RomanYear = TextDateBefore.Year
                        TextBox1.Text = Format(TextDateBefore, If(TextLoadDateFormat = KPDateFormat.DateMMDDYYYY, "MM-dd-yyyy", If(TextLoadDateFormat = KPDateFormat.DateYYYYMMDD, "yyyy-MM-dd", "dd-MM-yyyy")))
                    End Try
                    ' The Nepali parts follow the accepted Roman date. If no row matches, they
                    ' keep their previous values.
                    rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & Format(TextDateBefore, "dd-MMM-yyyy") & "# ", 1)
                    If rc.RecordCount > 0 Then
                        TextDateBefore = CDate(rc.Fields("RomanDate").Value)
                        NepaliDay = rc.Fields("NepaliDay").Value
                        NepaliMonth = rc.Fields("NepaliMonth").Value
                        NepaliYear = rc.Fields("NepaliYear").Value
                    End If

                ElseIf TextDateStyle = KPDateStyle.Nepali Then
                    ' In Nepali style the typed numbers are Nepali parts, with the same
                    ' blank-filling and two-digit-year rules as the Roman side.
                    If TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliDay.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        NepaliDay = tmpStr(0)
                        NepaliMonth = tmpStr(1)
                        NepaliYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliDay.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        NepaliMonth = tmpStr(0)
                        NepaliDay = tmpStr(1)
                        NepaliYear = tmpStr(2)

                    ElseIf TextLoadDateFormat = KPDateFormat.DateYYYYMMDD Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(0).Length = 2 Then tmpStr(0) = "20" & tmpStr(0)
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliDay.ToString.PadLeft(2, "0")
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(4, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(2, "0")
                        NepaliYear = tmpStr(0)
                        NepaliMonth = tmpStr(1)
                        NepaliDay = tmpStr(2)
                    End If
                    ' Nepali numbers are looked up to get the Roman date. Without a match,
                    ' TextDateBefore and the Roman parts stay unchanged while the box shows the
                    ' typed Nepali text.
                    rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & NepaliDay & " and NepaliMonth = " & NepaliMonth & " and NepaliYear = " & NepaliYear & " ", 1)
                    If rc.RecordCount > 0 Then
                        TextDateBefore = CDate(rc.Fields("RomanDate").Value)
                        RomanDay = TextDateBefore.Day
                        RomanMonth = TextDateBefore.Month
                        RomanYear = TextDateBefore.Year
                    End If

                End If
            End If
        End If

        ' Financial-year parsing: the Roman defaults are first reset from TextDateBefore, so a
        ' blank part keeps the current date's value.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateFinYear Then
            If e.KeyCode = Keys.Return Then
                RomanDay = TextDateBefore.Day
                RomanMonth = TextDateBefore.Month
                RomanYear = TextDateBefore.Year
                ' As in the create-company branch, text longer than 10 characters is dropped and
                ' the current date is kept whole.
                If Len(TextBox1.Text) > 10 Then TextBox1.Text = ""
                myText = TextBox1.Text & "//"
                tmpStr = myText.Split(".", "/", "-", " ")
                tmpString1 = "-"
                If GlobalConstant.DateSeparator_Minus = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "-"
                End If
                If GlobalConstant.DateSeparator_Point = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "."
                End If
                If GlobalConstant.DateSeparator_Slash = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                    tmpString1 = "/"
                End If
                ' After a valid Roman entry, the TextDateBefore setter re-renders the box through
                ' LoadDate, so "5-4" shows as "05-04-2020" in the configured order and separator.
                If TextDateStyle = KPDateStyle.Roman Then
                    If TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanDay.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        RomanDay = tmpStr(0)
                        RomanMonth = tmpStr(1)
                        RomanYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanDay.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        RomanMonth = tmpStr(0)
                        RomanDay = tmpStr(1)
                        RomanYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateYYYYMMDD Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = RomanYear.ToString.PadLeft(4, "0")
                        If tmpStr(0).Length = 2 Then tmpStr(0) = "20" & tmpStr(0)
                        If tmpStr(1) = Nothing Then tmpStr(1) = RomanMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = RomanDay.ToString.PadLeft(2, "0")
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(4, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(2, "0")
                        RomanYear = tmpStr(0)
                        RomanMonth = tmpStr(1)
                        RomanDay = tmpStr(2)
                    End If
                    ' An impossible date such as 31-02-2024 (or digits without separators) makes New
                    ' Date throw. The entry is refused: TextDateBefore keeps its previous value, the box
                    ' shows it again (as the other date boxes restore the last date) and the lookup
                    ' below runs on it.
                    Try
                        TextDateBefore = New Date(RomanYear, RomanMonth, RomanDay)
                    Catch ex As Exception
                        LoadDate()
                    End Try
                    ' Runs on the new date, or on the restored one if the entry was refused, to
                    ' keep the Nepali parts in step.
                    rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where RomanDate = #" & Format(TextDateBefore, "dd-MMM-yyyy") & "# ", 1)
                    If rc.RecordCount > 0 Then
                        TextDateBefore = CDate(rc.Fields("RomanDate").Value)
                        NepaliDay = rc.Fields("NepaliDay").Value
                        NepaliMonth = rc.Fields("NepaliMonth").Value
                        NepaliYear = rc.Fields("NepaliYear").Value
                    End If

                ElseIf TextDateStyle = KPDateStyle.Nepali Then
                    ' Nepali-style parsing mirrors the Roman one, but the stored Nepali parts fill
                    ' the blanks.
                    If TextLoadDateFormat = KPDateFormat.DateDDMMYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliDay.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        NepaliDay = tmpStr(0)
                        NepaliMonth = tmpStr(1)
                        NepaliYear = tmpStr(2)
                    ElseIf TextLoadDateFormat = KPDateFormat.DateMMDDYYYY Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliDay.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(2).Length = 2 Then tmpStr(2) = "20" & tmpStr(2)
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(2, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(4, "0")
                        NepaliMonth = tmpStr(0)
                        NepaliDay = tmpStr(1)
                        NepaliYear = tmpStr(2)

                    ElseIf TextLoadDateFormat = KPDateFormat.DateYYYYMMDD Then
                        If tmpStr(0) = Nothing Then tmpStr(0) = NepaliYear.ToString.PadLeft(4, "0")
                        If tmpStr(0).Length = 2 Then tmpStr(0) = "20" & tmpStr(0)
                        If tmpStr(1) = Nothing Then tmpStr(1) = NepaliMonth.ToString.PadLeft(2, "0")
                        If tmpStr(2) = Nothing Then tmpStr(2) = NepaliDay.ToString.PadLeft(2, "0")
                        TextBox1.Text = tmpStr(0).ToString.PadLeft(4, "0") & "-" & tmpStr(1).ToString.PadLeft(2, "0") & "-" & tmpStr(2).ToString.PadLeft(2, "0")
                        NepaliYear = tmpStr(0)
                        NepaliMonth = tmpStr(1)
                        NepaliDay = tmpStr(2)
                    End If
                    ' A matching row sets TextDateBefore, which re-renders the box through
                    ' LoadDate. Without one, the previous Roman date stays and Validated judges
                    ' that date.
                    rc = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & NepaliDay & " and NepaliMonth = " & NepaliMonth & " and NepaliYear = " & NepaliYear & " ", 1)
                    If rc.RecordCount > 0 Then
                        TextDateBefore = CDate(rc.Fields("RomanDate").Value)
                        RomanDay = TextDateBefore.Day
                        RomanMonth = TextDateBefore.Month
                        RomanYear = TextDateBefore.Year
                    End If
                    ' RomanDateText is rebuilt in day-month-year order here, whatever
                    ' TextLoadDateFormat says.
                    RomanDateText = TextDateBefore.Day.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Month.ToString.PadLeft(2, "0") & dateSeparate & TextDateBefore.Year.ToString.PadLeft(4, "0")
                End If
            End If
        End If
        ' Every key that passed the early exits reaches hosts here, after any commit above.
        RaiseEvent Text_KeyDown(sender, e)
    End Sub

    ' As KPTextBox: an Alt+letter is the form's command (Mono sends it on as WM_SYSCHAR), never a character typed in the date.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' Returning True marks the message handled, so TextBox1 never gets a KeyPress for it; all
        ' other messages keep the base result.
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function

    ''' <summary>
    ''' Enforces the lock and turns Enter into a move to the next control. It clears the shown date
    ''' on the first typed key and lets through only digits, separators and Backspace.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Drops characters while an Enter is being checked, matching the guard in KeyDown.
        If WaitEnterResponse Then Exit Sub
        tmpFirstTimeKeyPress = True
        If Asc(e.KeyChar) = 16 Then Exit Sub    ' Dnt allow Shift Key
        If Asc(e.KeyChar) = 9 Then
            Exit Sub   ' Dnt allow Tab Key
        End If

        ' Keys.Enter, Keys.Escape and Keys.Back share their values with the character codes of
        ' those keys, so Asc of the character can be compared with them. A locked box refuses
        ' everything except Enter.
        If Me.TextLocked = KPDateLocked.LockTrue And Not Asc(e.KeyChar) = Keys.Enter Then
            TextBox1.BackColor = Color.Red
            e.Handled = True
            Exit Sub
        End If
        ' Enter on a locked box moves on, unless EnterKey_NotValid was set elsewhere; in that case
        ' this Enter only clears the flag.
        If Me.TextLocked = KPDateLocked.LockTrue And Asc(e.KeyChar) = Keys.Enter Then
            refreshTest = True
            If Not EnterKey_NotValid Then
                SendKeys.Send("{TAB}")
            Else
                EnterKey_NotValid = False
            End If
            e.Handled = True
            Exit Sub
        End If

        ' KeyDown has already parsed and committed the date by the time this KeyPress arrives, so
        ' the Tab sent here leads straight into Validated.
        If Asc(e.KeyChar) = Keys.Enter And EnterKey_NotValid = False Then
            SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If
        ' An Enter flagged as not valid stays in the box and clears the flag, so the next Enter
        ' moves on.
        If Asc(e.KeyChar) = Keys.Enter Then
            EnterKey_NotValid = False
            e.Handled = True
            Exit Sub
        End If
        EnterKey_NotValid = False

        ' Overtype rule: with the caret at the start and no navigation or modifier since focus,
        ' the box is emptied before the new character goes in. A Backspace here empties the box
        ' and then also moves back through the check below.
        If TextBox1.SelectionStart = 0 And Not FirsttimeKeypress And Not ControlShiftAltPress Then
            If Asc(e.KeyChar) = Keys.Escape Then Exit Sub
            TextBox1.Text = ""
            TextBox1.Clear()
        End If

        If Asc(e.KeyChar) = Keys.Escape Or Asc(e.KeyChar) = 6 Then    'Clear Textbox Dnt allow
            e.Handled = True
            Exit Sub
        End If

        ' Backspace with nothing before the caret moves to the previous control instead of
        ' deleting.
        If Asc(e.KeyChar) = Keys.Back And TextBox1.SelectionStart.ToString = "0" Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        ' Numeric date formats accept only digits, ".", "-", "/" and Backspace; anything else is
        ' swallowed and a modal message is shown.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateFormat <> KPDateFormat.DateMMMYYYY Then
            If Asc(e.KeyChar) = Keys.Escape Then Exit Sub    ' Escape key
            If IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = Keys.Back Then
            Else
                If Asc(e.KeyChar) = Keys.Back Then
                Else
                    e.Handled = True
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    TextBox1.Focus()
                End If

            End If
        End If
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp

        ' Releasing Enter ends the guard raised in KeyDown, so the next key is processed again.
        If e.KeyCode = Keys.Enter Then WaitEnterResponse = False
        Dim CrLine As Integer
        CrLine = TextBox1.SelectionStart - TextBox1.GetFirstCharIndexOfCurrentLine
    End Sub

    ''' <summary>
    ''' Restores the normal colour and drops the Enter guard when focus leaves the inner box.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        TextBox1.BackColor = Color.White
        WaitEnterResponse = False
    End Sub



    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent Text_Change(sender, e)
    End Sub

    Private Sub KPText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        RaiseEvent Text_GotFocus(sender, e)
    End Sub

    ''' <summary>
    ''' The inner box is kept one pixel narrower than the control, here and on every resize.
    ''' </summary>
    Private Sub KPText_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Width = Me.Width - 1
    End Sub

    Private Sub KPText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        WaitEnterResponse = False

    End Sub

    Private Sub KPText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        TextBox1.Width = Me.Width - 1
    End Sub

    ''' <summary>
    ''' Final check when focus leaves after typing. Financial-year dates must pass the demo and
    ''' range limits, and a refused date gives way to the last accepted one. Any-year dates out of
    ''' range are restored by LoadDate. Accepted dates are recorded and re-rendered.
    ''' </summary>
    Private Sub TextBox1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Validated
        Dim REL_DATE As Date
        WaitEnterResponse = False
        ' Runs only if a key reached the box since it was created; otherwise the box goes straight
        ' to the Valid events at the end.
        If tmpFirstTimeKeyPress And KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateFinYear Then
            REL_DATE = NewGlobalConstant.SetDateString_2_DateIxdatix(TextBox1.Text, TextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            REL_DATE = TextDateBefore
            ' Both checks judge TextDateBefore, the date the Enter handling in KeyDown committed;
            ' Tab reaches that handling through PreviewKeyDown. ModifyTrue boxes skip the demo
            ' limit.
            If REL_DATE >= TextDateDemo And Lic_Demo = True And Not (Me.TextLocked = KPDateLocked.ModifyTrue) Then
                RaiseEvent Text_Valid(sender, "Lic_Demo", True)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                ' The refused date gives way to the last one this box took (before any, the books'
                ' start), so it is never kept and the next validation lets the form be left.
                TextDateBefore = If(LastTakenDate = Nothing, TextDateStart, LastTakenDate)
                Exit Sub
            End If
            ' Example: with books from 1 Apr 2020 to 31 Mar 2021, a committed 5 Apr 2021 is
            ' refused. The range check is skipped unless the box is LockFalse.
            If (REL_DATE < TextDateStart Or REL_DATE > TextDateEnd) And Me.TextLocked = KPDateLocked.LockFalse Then
                RaiseEvent Text_Valid(sender, "Lic_Demo", True)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Date is out of range in current financial year."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                TextDateBefore = If(LastTakenDate = Nothing, TextDateStart, LastTakenDate)
                Exit Sub
            End If
            ' The accepted date goes into CompInfo.LastCheckDate as text and becomes the fallback
            ' for later refusals. LoadDate then rewrites the box in the configured form.
            CompInfo.LastCheckDate = CStr(MyTextDateBefore)
            LastTakenDate = MyTextDateBefore
            LoadDate()
        End If

        ' Any-year boxes parse the box text again here, as Roman or Nepali according to
        ' TextDateStyle; the current date is passed in dd.MM.yyyy or dd-MMM-yyyy form.
        If tmpFirstTimeKeyPress And KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateAnyYear Then
            If TextDateStyle = KPDateStyle.Roman Then
                REL_DATE = NewGlobalConstant.SetDateString_2_DateAnyYear(TextBox1.Text, TextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            Else
                REL_DATE = NewGlobalConstant.SetNepaliDateString_2_Date(TextBox1.Text, TextDateBefore.ToString("dd-MMM-yyyy"), TextLoadDateFormat)
            End If
            ' Out of range: focus returns and LoadDate shows the stored date again. The method
            ' leaves before the Valid events, and no refusal event is raised.
            If REL_DATE < CStr(Format(TextDateStart, "dd-MMM-yyyy")) Or REL_DATE > TextDateEnd Then
                TextBox1.Focus()
                LoadDate()
                Exit Sub
            End If
            ' Records the stored date in CompInfo.LastCheckDate, then LoadDate re-renders it.
            CompInfo.LastCheckDate = CStr(MyTextDateBefore)
            MyTextDateBefore = TextDateBefore
            LoadDate()
        End If
        ' This is raised after any validation that did not refuse, including when no key was
        ' typed. Text_Validate reports the same accepted date to hosts that take only the sender.
        RaiseEvent Text_Valid(sender, "Valid", False)
        RaiseEvent Text_Validate(sender)
    End Sub
    ''' <summary>
    ''' Checks the box text on Enter and returns False when the date is refused; KeyDown then stops
    ''' without raising Text_KeyDown. It clears WaitEnterResponse at the start, so a refused Enter
    ''' leaves no guard behind.
    ''' </summary>
    Private Function ccValid() As Boolean
        Dim REL_DATE As Date
        ccValid = True
        WaitEnterResponse = False
        ' Financial-year branch: a demo or range refusal shows a message and restores the box from
        ' the stored date via LoadDate. An accepted date is recorded in CompInfo.LastCheckDate and
        ' re-rendered.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateFinYear Then
            ' The typed text is parsed with the current date passed as dd.MM.yyyy text; the result
            ' is used only for the two checks below.
            REL_DATE = NewGlobalConstant.SetDateString_2_DateIxdatix(TextBox1.Text, TextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            If REL_DATE >= TextDateDemo And Lic_Demo = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                LoadDate()
                ccValid = False
                Exit Function
            End If
            If REL_DATE < TextDateStart Or REL_DATE > TextDateEnd Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Date is out of range in current financial year."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                LoadDate()
                ccValid = False
                Exit Function
            End If
            CompInfo.LastCheckDate = CStr(MyTextDateBefore)
            MyTextDateBefore = TextDateBefore
            LoadDate()
        End If

        ' Any-year branch: the text is parsed as Roman or Nepali according to TextDateStyle, and
        ' an out-of-range result is reported through Text_Validvij rather than a message box.
        If KPDateLoadType = KPDateLoadType.DateText And TextLoadDateType = KPDateType.DateAnyYear Then
            If TextDateStyle = KPDateStyle.Roman Then
                REL_DATE = NewGlobalConstant.SetDateString_2_DateAnyYear(TextBox1.Text, TextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            Else
                REL_DATE = NewGlobalConstant.SetNepaliDateString_2_Date(TextBox1.Text, TextDateBefore.ToString("dd-MMM-yyyy"), TextLoadDateFormat)
            End If

            ' Example: with the default range of 15 Aug 1947 to 1 Apr 2099, a parsed 1 Jan 1900 is
            ' refused and the box shows the stored date again.
            If REL_DATE < CStr(Format(TextDateStart, "dd-MMM-yyyy")) Or REL_DATE > TextDateEnd Then
                TextBox1.Focus()
                LoadDate()
                ccValid = False
                RaiseEvent Text_Validvij("Error_1", True)
            Else
                ' The parsed date is written to the field directly, bypassing the setter, so the
                ' LoadDate after it does the re-render.
                CompInfo.LastCheckDate = CStr(MyTextDateBefore)
                If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                    MyTextDateBefore = REL_DATE
                Else
                    MyTextDateBefore = REL_DATE
                End If
                LoadDate()
            End If

        End If
    End Function

    Private Sub KPDate_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Text_Change

    End Sub

    ''' <summary>
    ''' Clears the Enter guard when the control as a whole finishes validating.
    ''' </summary>
    Private Sub KPText_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        WaitEnterResponse = False
    End Sub
End Class
