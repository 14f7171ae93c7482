''' <summary>
''' Wraps the inner TextBox1 in a user control whose TextLoadType decides the box's default text,
''' which keys it accepts, how it validates on Enter and how it re-cases or reformats text, and
''' passes filtered key and validation events on to the host form. Keys flow KeyDown → KeyPress →
''' KeyUp: KeyDown handles navigation and hotkeys and raises Text_KeyDown, KeyPress filters
''' characters by type and on Enter validates, raises Text_Validate and sends Tab, and KeyUp
''' re-cases the text. The handlers coordinate through shared flags: WaitEnterResponse blocks key
''' handling between an Enter KeyPress and its KeyUp or validation, refreshTest gates the KeyUp
''' re-casing, and EnterKey_NotValid suppresses the next Tab. They also read company globals such as
''' LoadCompanyInfoIxdatix.FYBegin. Most properties only store settings for these handlers, while
''' TextMaxLength, TextPasswordChar and TextControl also write to TextBox1 directly, and invalid
''' input is reported through the modal frmMsgOk dialog.
''' </summary>
Public Class KPTextBox

    ''' <summary>
    ''' Text_KeyDown is raised from KeyDown for keys that get past the hotkey, lock and navigation
    ''' checks, and from PreviewKeyDown as a synthetic Enter when Tab is pressed in grid mode.
    ''' Text_KeyPress is raised at the start of KeyPress before any filtering, so subscribers also
    ''' see characters this control later discards. Text_Validate fires once Enter is accepted, and
    ''' Text_Change fires on every text change, including the control's own rewrites.
    ''' </summary>
    Public Event Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event Text_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Public Event Text_Validate(ByVal sender As Object)
    Public Event Text_OnLeave(ByVal sender As Object)
    Public Event Text_Change(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Text_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    '------------------------------------------------------------------------------------------------------
    Private myTextLoadType As TextLoadType

    ''' <summary>
    ''' True when the last KeyDown had Alt, Ctrl or Shift held; KeyPress then stops right after the
    ''' numeric filter, so modified keys skip the per-type checks and the Enter handling.
    ''' </summary>
    Private ControlShiftAltPress As Boolean
    ''' <summary>
    ''' Stays False until Home, Left or Right is pressed; while it is False, a character typed with
    ''' the caret at position 0 clears the box first, so the first keystroke in a freshly entered
    ''' box replaces its text instead of inserting before it.
    ''' </summary>
    Private FirsttimeKeypress As Boolean
    ''' <summary>
    ''' Put back into the box when Enter is pressed on a blank date or numeric field.
    ''' </summary>
    Private tmpGotFocusValue As String

    Private tmpe As KeyEventArgs
    Private EnterOkForLostFocus As Boolean
    ''' <summary>
    ''' Set True for Enter in grid mode by KeyDown, and True only for the duration of the synthetic
    ''' Enter raised from PreviewKeyDown.
    ''' </summary>
    Private ValidEnterKey As Boolean
    Private myDateGreaterFYear As DateGreaterFYear
    Private myTextLocked As TextLocked
    Private myTextAlign As TextAlign
    Private MaxLength As Integer
    ''' <summary>
    ''' Decimal places passed to FormatNumber or KPCurrencyFormat when a NumbericDeci box is
    ''' reformatted in TextChanged; defaults to 2.
    ''' </summary>
    Private DecimalLen As Integer = 2
    Private PasswrdChar As String
    Private myTextLoadDateFinYear As TextLoadDateFinYear
    Private myTextLoadDateFormatIndian As TextLoadDateFormatIndian
    Private myTextLoadNumericType As TextLoadNumericType
    Private myTextListLocked2 As TextListLocked
    Private myTextFromGrid As TextFromGrid
    '------------------------------------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first because it creates TextBox1; these three focus events
        ' are wired here by hand rather than through Handles.
        AddHandler TextBox1.LostFocus, AddressOf TextBox1_LostFocus
        AddHandler TextBox1.Leave, AddressOf TextBox1_Leave
        AddHandler TextBox1.GotFocus, AddressOf TextBox1_GotFocus
    End Sub
    ''' <summary>
    ''' The main switch read by every handler: it picks the default text set in HandleCreated, the
    ''' characters KeyPress accepts, the Enter validation, the re-casing in KeyUp and the width and
    ''' alignment in Load, GotFocus and Resize.
    ''' </summary>
    Public Property TextLoadType() As Global.CybeVia.TextLoadType
        Get
            Return Me.myTextLoadType
        End Get
        Set(ByVal eNewValue As Global.CybeVia.TextLoadType)
            Me.myTextLoadType = eNewValue
        End Set
    End Property
    Public Property DateGreaterFYear() As Global.CybeVia.DateGreaterFYear
        Get
            Return Me.myDateGreaterFYear
        End Get
        Set(ByVal value As Global.CybeVia.DateGreaterFYear)
            Me.myDateGreaterFYear = value
        End Set
    End Property
    Public Property TextLocked() As Global.CybeVia.TextLocked
        Get
            Return Me.myTextLocked
        End Get
        Set(ByVal value As Global.CybeVia.TextLocked)
            Me.myTextLocked = value
        End Set
    End Property
    Public Property TextAlign() As Global.CybeVia.TextAlign
        Get
            Return Me.myTextAlign
        End Get
        Set(ByVal value As Global.CybeVia.TextAlign)
            Me.myTextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Also copied to TextBox1.MaxLength, so the length limit is enforced by the inner box, not by
    ''' the key filters.
    ''' </summary>
    Public Property TextMaxLength() As Integer
        Get
            Return Me.MaxLength
        End Get
        Set(ByVal value As Integer)
            Me.MaxLength = value
            TextBox1.MaxLength = Me.MaxLength
        End Set
    End Property
    ''' <summary>
    ''' Only stored here; TextChanged reads it when formatting NumbericDeci values.
    ''' </summary>
    Public Property TextDecimalLen() As Integer
        Get
            Return Me.DecimalLen
        End Get
        Set(ByVal value As Integer)
            Me.DecimalLen = value
        End Set
    End Property
    ''' <summary>
    ''' Written to TextBox1.PasswordChar as well, so masking takes effect at once.
    ''' </summary>
    Public Property TextPasswordChar() As String
        Get
            Return Me.PasswrdChar
        End Get
        Set(ByVal value As String)
            Me.PasswrdChar = value
            TextBox1.PasswordChar = Me.PasswrdChar
        End Set
    End Property
    ''' <summary>
    ''' DateFinYear makes the Enter handling of DateText and DateDDMMText boxes check the date
    ''' against the financial year that starts at LoadCompanyInfoIxdatix.FYBegin.
    ''' </summary>
    Public Property TextLoadDateFinYear() As Global.CybeVia.TextLoadDateFinYear
        Get
            Return Me.myTextLoadDateFinYear
        End Get
        Set(ByVal value As Global.CybeVia.TextLoadDateFinYear)
            Me.myTextLoadDateFinYear = value
        End Set
    End Property
    ''' <summary>
    ''' Decides both the default text format set in HandleCreated and the flag passed to ChkDate for
    ''' DateText boxes.
    ''' </summary>
    Public Property TextLoadDateFormatIndian() As Global.CybeVia.TextLoadDateFormatIndian
        Get
            Return Me.myTextLoadDateFormatIndian
        End Get
        Set(ByVal value As Global.CybeVia.TextLoadDateFormatIndian)
            Me.myTextLoadDateFormatIndian = value
        End Set
    End Property
    ''' <summary>
    ''' NumericQty or NumericCurrency chooses between FormatNumber and KPCurrencyFormat when an
    ''' unfocused NumbericDeci box is reformatted.
    ''' </summary>
    Public Property TextLoadNumericType() As Global.CybeVia.TextLoadNumericType
        Get
            Return Me.myTextLoadNumericType
        End Get
        Set(ByVal value As Global.CybeVia.TextLoadNumericType)
            Me.myTextLoadNumericType = value
        End Set
    End Property
    ''' <summary>
    ''' LockTrue makes KeyDown paint the box red and mark every key handled without raising
    ''' Text_KeyDown.
    ''' </summary>
    Public Property TextListLocked() As Global.CybeVia.TextListLocked
        Get
            Return Me.myTextListLocked2
        End Get
        Set(ByVal value As Global.CybeVia.TextListLocked)
            Me.myTextListLocked2 = value
        End Set
    End Property
    ''' <summary>
    ''' GridText turns Enter and Tab into grid navigation: KeyDown suppresses Enter's KeyPress,
    ''' PreviewKeyDown captures Tab, and the generic Enter path sends no Tab after validation.
    ''' </summary>
    Public Property TextFromGrid() As Global.CybeVia.TextFromGrid
        Get
            Return Me.myTextFromGrid
        End Get
        Set(ByVal value As Global.CybeVia.TextFromGrid)
            Me.myTextFromGrid = value
        End Set
    End Property
    '------------------------------------------------------------------------------------------------------
    Private Sub TextBox1_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.HandleCreated

        If Me.TextLoadType = CybeVia.TextLoadType.DrCr And TextBox1.Text = "" Then
            TextBox1.Text = "D"
            TextBox1.Select(TextBox1.Text.Length, 0)

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateMMMYYYY And TextBox1.Text = "" Then
            TextBox1.Text = Format(LoadCompanyInfoIxdatix.FYBegin, "MMM-yyyy")
        ElseIf Me.TextLoadType = CybeVia.TextLoadType.YesNo And TextBox1.Text = "" Then
            TextBox1.Text = "Y"
            TextBox1.Select(TextBox1.Text.Length, 0)

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.VP And TextBox1.Text = "" Then
            TextBox1.Text = "P"
            TextBox1.Select(TextBox1.Text.Length, 0)

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateText And TextBox1.Text = "" And Me.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY Then
            TextBox1.Text = Format(LoadCompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
        ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateText And TextBox1.Text = "" And Me.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_MMDDYYYY Then
            TextBox1.Text = Format(LoadCompanyInfoIxdatix.FYBegin, "MM-dd-yyyy")

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText And TextBox1.Text = "" And GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
            TextBox1.Text = Format(LoadCompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
        ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText And TextBox1.Text = "" And GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then
            TextBox1.Text = Format(LoadCompanyInfoIxdatix.FYBegin, "MM-dd-yyyy")

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.LowerCase Or Me.TextLoadType = CybeVia.TextLoadType.Email Then

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.NormalCase Then
            TextBox1.CharacterCasing = CharacterCasing.Normal

        End If
        ' The caret is put at the start whichever branch ran, overriding the Select calls above;
        ' with FirsttimeKeypress still False, the first character typed then replaces the default.
        TextBox1.SelectionStart = 0
    End Sub
    ''' <summary>
    ''' Runs before KeyPress for every key. The order matters: the Mono caret fix comes first, then
    ''' the WaitEnterResponse guard, grid Enter suppression, modifier tracking and hotkeys, and only
    ''' then the lock, copy and navigation branches that decide whether Text_KeyDown is raised.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Under Mono a click just past the last character can leave the caret beyond the text, where the
        ' next Backspace or character ends the program: the caret is put back at the text's end first.
        If TextBox1.SelectionStart > TextBox1.TextLength Then TextBox1.SelectionStart = TextBox1.TextLength
        ' While an Enter is still being processed, further KeyDowns are ignored; the flag is
        ' cleared on Enter KeyUp, on validation and on focus loss.
        If WaitEnterResponse = True Then Exit Sub
        ' SuppressKeyPress stops KeyPress from seeing this Enter, so the grid host handles it
        ' through Text_KeyDown; EnterKey_NotValid stays set, so the next Enter path that checks it
        ' clears it instead of sending Tab.
        If Me.TextFromGrid = CybeVia.TextFromGrid.GridText And e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True : e.Handled = True : e.SuppressKeyPress = True
        End If

        If e.Alt Or e.Control Or e.Shift Then
            ControlShiftAltPress = True
        Else
            ControlShiftAltPress = False
        End If

        ' Alt+F3 opens frmMasterAltF3 modally from any box, whatever its type or lock state.
        If e.Alt = True And e.KeyCode = Keys.F3 Then
            Dim FA3 As New frmMasterAltF3
            FA3.ShowDialog(Me)
            FA3.Dispose()
            FA3.Close()
        End If

        ' Shift is swallowed in Y/N boxes, so no shifted key reaches KeyPress.
        If Me.TextLoadType = CybeVia.TextLoadType.YesNo And e.Shift = True Then
            e.Handled = True : e.SuppressKeyPress = True : Exit Sub
        End If
        If e.KeyCode = Keys.Home Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            FirsttimeKeypress = True
        End If

        ' Numeric-keypad minus leaves before Text_KeyDown is raised, letting KeyPress decide
        ' whether a leading '-' is allowed.
        If Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Then
            If e.KeyCode = Keys.Subtract Then Exit Sub
        End If
        If Me.TextListLocked = CybeVia.TextListLocked.LockTrue Then
            TextBox1.BackColor = Color.Red : e.Handled = True

        ElseIf (e.Control Or e.Control) And e.KeyCode = Keys.C Then      'IF CTRL+C
            If TextBox1.SelectedText = "" Then Exit Sub
            Try
                Clipboard.SetData(DataFormats.Text, TextBox1.SelectedText)
            Catch ex As Exception
            End Try

        Else
            ' F10 opens the calculator modally; its result replaces the text only when
            ' tmpCalulaterValue is non-empty and YesNoClick is 1 after the dialog closes.
            If e.KeyCode = Keys.F10 Then
                frmCalculator.ShowDialog(Me) : frmCalculator.Dispose()
                If Len(tmpCalulaterValue) > 0 And YesNoClick = 1 Then TextBox1.Text = tmpCalulaterValue
            End If

            ' Up and Down move focus backwards or forwards by sending Shift+Tab or Tab, so they
            ' act as field navigation rather than caret movement.
            If e.KeyCode = Keys.Up Then
                SendKeys.Send("+{TAB}")
                TextBox1.SelectionStart = 0
            ElseIf e.KeyCode = Keys.Down Then
                SendKeys.Send("{TAB}")
                TextBox1.SelectionStart = 0
            Else
                ' On Enter, a non-numeric value in these numeric types is replaced by 0 and
                ' Text_KeyDown is not raised; for example, "12a" becomes "0".
                If e.KeyCode = Keys.Enter And (Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Or Me.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma) Then
                    If Not (IsNumeric(TextBox1.Text)) Then
                        TextBox1.Text = 0
                        Exit Sub
                    End If
                End If

                ' Both branches raise Text_KeyDown; grid mode only sets ValidEnterKey first.
                If Me.TextFromGrid = CybeVia.TextFromGrid.GridText And e.KeyCode = Keys.Enter Then
                    ValidEnterKey = True
                    RaiseEvent Text_KeyDown(sender, e)
                Else
                    RaiseEvent Text_KeyDown(sender, e)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears ControlShiftAltPress and, for a TextListLocked box, paints it red; it stops early
    ''' under the same WaitEnterResponse guard as KeyDown.
    ''' </summary>
    Private Sub TextBox1_KeyDownC(ByVal sender As System.Object, Optional ByVal e As System.Windows.Forms.Keys = Keys.Enter)
        If WaitEnterResponse = True Then Exit Sub

        ControlShiftAltPress = False

        If Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Then
            If Asc(65535) = 109 Then Exit Sub
        End If
        If Me.TextListLocked = CybeVia.TextListLocked.LockTrue Then TextBox1.BackColor = Color.Red

    End Sub

    ''' <summary>
    ''' Filters each typed character by TextLoadType and, on Enter, validates and moves focus.
    ''' Text_KeyPress is raised before any filtering, then Enter sets WaitEnterResponse, so KeyDown
    ''' and KeyPress ignore keys until KeyUp or Text_Validate clears it.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If WaitEnterResponse = True Then Exit Sub
        RaiseEvent Text_KeyPress(sender, e)
        ' Set after Text_KeyPress but before the checks below; raising Text_Validate later in this
        ' method runs KPTextBox_Text_Validate, which clears the flag again.
        If Asc(e.KeyChar) = 13 Then WaitEnterResponse = True

        ' Common filter for the three numeric types, applied before the modifier check: '-' goes
        ' only into an empty box, only digits, '.', '-', Enter and Backspace get through, and a
        ' second '.' is refused. For example, with "12.5" in the box another '.' is dropped, and
        ' '-' typed into "5" is dropped.
        If Me.TextLoadType = CybeVia.TextLoadType.NumbericOnly Or Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Or Me.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma Then
            If e.KeyChar = "-" And TextBox1.Text.Length > 0 Then e.Handled = True : Exit Sub
            If Not e.KeyChar = ControlChars.Cr And (Not e.KeyChar = ControlChars.Back And "0123456789.-".IndexOf(e.KeyChar) = -1) Then e.Handled = True : Exit Sub
            If e.KeyChar = "." And TextBox1.Text.ToCharArray.Count(Function(c As Char) c = ".") > 0 Then e.Handled = True : Exit Sub
        End If

        ' Characters typed with Alt, Ctrl or Shift down, as recorded in KeyDown, stop here after
        ' the numeric filter.
        If ControlShiftAltPress Then Exit Sub
        ' Snapshot taken before any change, used to restore Y/N and V/P boxes after a rejected
        ' key.
        Dim tmpRestoreOldText As String
        tmpRestoreOldText = TextBox1.Text
        ' Characters 27 (Escape) and 6 are always swallowed.
        If Asc(e.KeyChar) = 27 Or Asc(e.KeyChar) = 6 Then
            e.Handled = True

        ElseIf Me.TextLocked = CybeVia.TextLocked.LockTrue And Asc(e.KeyChar) <> 13 Then
            TextBox1.BackColor = Color.Red : e.Handled = True

        ElseIf Me.TextLocked = CybeVia.TextLocked.LockTrue And Asc(e.KeyChar) = 13 Then
            refreshTest = True : If Not EnterKey_NotValid Then SendKeys.Send("{TAB}") Else EnterKey_NotValid = False
            e.Handled = True

        ElseIf Asc(e.KeyChar) = 3 Then
            Exit Sub

        Else
            ' DateMMMYYYY text is normalised by ChkDateMMMYYYY on Enter, after which the Enter
            ' falls through to the generic Enter branch below.
            If Me.TextLoadType = CybeVia.TextLoadType.DateMMMYYYY And Asc(e.KeyChar) = 13 Then
                TextBox1.Text = ChkDateMMMYYYY(TextBox1.Text) : TextBox1.Focus()
            End If

            ' On Enter, ChkDate decides whether a DateText entry is valid, and an invalid entry is
            ' replaced by LastCheckDate. With the financial-year option, the range check reads the
            ' date from LastCheckDate rather than from the box.
            If Me.TextLoadType = CybeVia.TextLoadType.DateText And Asc(e.KeyChar) = 13 Then
                Dim DateformatMMDDYYY As Boolean
                If Me.TextLoadType = CybeVia.TextLoadType.DateText Then
                    ' The flag given to ChkDate is True when the property is DateFormat_DDMMYYYY
                    ' and False otherwise.
                    If TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY Then DateformatMMDDYYY = True Else DateformatMMDDYYY = False
                    If Not ChkDate(TextBox1.Text, DateformatMMDDYYY) Then
                        TextBox1.Text = LastCheckDate
                        TextBox1.Focus()
                    Else

                        Dim FYFrom, FYFrom31 As Date
                        Dim TextDate As Date
                        Dim DDMMDate As Date
                        If Me.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear Then
                            DDMMDate = LoadCompanyInfoIxdatix.FYBegin

                            ' FYFrom is the last day of the financial year and FYFrom31 the 31st
                            ' day from its start: for an FYBegin of 1 April 2024, FYFrom is 31
                            ' March 2025 and FYFrom31 is 1 May 2024.
                            FYFrom = DateAdd("d", -1, DateAdd("yyyy", 1, LoadCompanyInfoIxdatix.FYBegin))
                            FYFrom31 = DateAdd("d", -1, DateAdd("d", 31, LoadCompanyInfoIxdatix.FYBegin))
                            TextDate = SetDateString_2_DateDDMM(LastCheckDate, False)
                            ' Under Lic_Demo, any date on or after FYFrom31 is refused: the box is
                            ' reset to FYBegin and the method leaves without raising
                            ' Text_Validate. Dates from FYBegin to FYFrom inclusive are accepted,
                            ' and any other date gets a message and FYBegin, also without
                            ' validation.
                            If TextDate >= FYFrom31 And Lic_Demo Then
                                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                                TextBox1.Text = Format(DDMMDate, "dd-MM-yyyy") : LastCheckDate = TextBox1.Text : Exit Sub
                            ElseIf TextDate >= DDMMDate And TextDate <= FYFrom Then
                                TextBox1.Text = LastCheckDate
                            Else
                                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Date is out of range in current financial year." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                                TextBox1.Text = Format(DDMMDate, "dd-MM-yyyy") : Exit Sub
                            End If
                        Else
                            TextBox1.Text = LastCheckDate
                        End If
                    End If

                End If
                ' Reached only for accepted dates: a set EnterKey_NotValid is consumed instead of
                ' sending Tab, and Text_Validate then fires for the host and also clears
                ' WaitEnterResponse.
                refreshTest = True : If Not EnterKey_NotValid Then SendKeys.Send("{TAB}") Else EnterKey_NotValid = False
                e.Handled = True : RaiseEvent Text_Validate(sender)

            ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText And Asc(e.KeyChar) = 13 Then
                If Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText Then
                    If Not ChkDateDDMM(TextBox1.Text) Then TextBox1.Text = LastCheckDate : TextBox1.Focus() : Exit Sub

                    If Me.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear Then
                        Dim FYFrom, FYFrom31 As Date
                        Dim TextDate As Date
                        Dim DDMMDate As Date
                        Dim FromBook As Date
                        ' An extra rule over DateText: when BooksFrom is later than LastCDate, the
                        ' date is refused and the box is reset to FYBegin.
                        FromBook = LoadCompanyInfoIxdatix.BooksFrom
                        DDMMDate = LoadCompanyInfoIxdatix.FYBegin
                        FYFrom = DateAdd("d", -1, DateAdd("yyyy", 1, LoadCompanyInfoIxdatix.FYBegin))
                        FYFrom31 = DateAdd("d", -1, DateAdd("d", 31, LoadCompanyInfoIxdatix.FYBegin))
                        TextDate = SetDateString_2_DateDDMM(LastCheckDate, False)
                        If TextDate >= FYFrom31 And Lic_Demo Then
                            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                            ' The reset date is written through SetDateString_2_TextBoxDDMM in the
                            ' order set by the global DateFormat; with any other DateFormat the
                            ' box text is left as it was.
                            If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
                                TextBox1.Text = SetDateString_2_TextBoxDDMM(DDMMDate.ToString("dd.MM.yyyy"))
                            ElseIf GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then
                                TextBox1.Text = SetDateString_2_TextBoxDDMM(DDMMDate.ToString("MM.dd.yyyy"))
                            End If
                            LastCheckDate = TextBox1.Text : Exit Sub
                        ElseIf FromBook > LastCDate Then
                            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "You are not allow voucher date older than to books commencing date." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                            If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
                                TextBox1.Text = SetDateString_2_TextBoxDDMM(DDMMDate.ToString("dd.MM.yyyy"))
                            ElseIf GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then
                                TextBox1.Text = SetDateString_2_TextBoxDDMM(DDMMDate.ToString("MM.dd.yyyy"))
                            End If
                            LastCheckDate = TextBox1.Text : Exit Sub
                        ElseIf TextDate >= DDMMDate And TextDate <= FYFrom Then
                            TextBox1.Text = LastCheckDate
                        Else
                            ' Out-of-range dates here keep LastCheckDate in the box instead of
                            ' resetting it to FYBegin as DateText does.
                            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Date is out of range in current financial year." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                            TextBox1.Text = LastCheckDate : Exit Sub
                        End If
                    Else
                        TextBox1.Text = LastCheckDate
                    End If
                End If
                refreshTest = True : If Not EnterKey_NotValid Then SendKeys.Send("{TAB}") Else EnterKey_NotValid = False
                e.Handled = True : RaiseEvent Text_Validate(sender)

            ElseIf Asc(e.KeyChar) = 13 Then
                ' Blank date or numeric values are refused and the value held in tmpGotFocusValue
                ' is put back; no Text_Validate or Tab follows.
                If (Me.TextLoadType = CybeVia.TextLoadType.DateText Or Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText Or Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Or Me.TextLoadType = CybeVia.TextLoadType.NumbericOnly Or Me.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma) And Trim(TextBox1.Text) = "" Then
                    YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Value not valid." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Text = Me.tmpGotFocusValue : TextBox1.Focus()

                Else
                    refreshTest = True
                    RaiseEvent Text_Validate(sender)
                    ' In grid mode this makes the next line clear the flag and send no Tab,
                    ' leaving navigation to the grid host.
                    If Me.TextFromGrid = CybeVia.TextFromGrid.GridText Then EnterKey_NotValid = True : e.Handled = True
                    ' EnterKey_NotValid is consumed here. When it is set, it is cleared and no Tab
                    ' is sent; when it is clear, focus moves on with Tab.
                    If Not EnterKey_NotValid Then SendKeys.Send("{TAB}") Else EnterKey_NotValid = False
                    e.Handled = True
                End If

            ElseIf Asc(e.KeyChar) = 8 And TextBox1.SelectionStart.ToString = "0" Then
                SendKeys.Send("+{TAB}") : e.Handled = True

            ElseIf TextBox1.ReadOnly Then
                Exit Sub

            Else
                ' In a Y/N box Space toggles between "Y" and "N"; with any other text, Space falls
                ' through to the Y/N filter below and is rejected.
                If Me.TextLoadType = CybeVia.TextLoadType.YesNo Then
                    If Asc(e.KeyChar) = 32 And TextBox1.Text = "Y" Then
                        TextBox1.Text = "N" : e.Handled = True : Exit Sub
                    ElseIf Asc(e.KeyChar) = 32 And TextBox1.Text = "N" Then
                        TextBox1.Text = "Y" : e.Handled = True : Exit Sub
                    End If
                End If

                ' Before the first Home, Left or Right, a key typed at position 0 clears the box,
                ' so the typed character becomes the whole new text.
                If TextBox1.SelectionStart = 0 And Me.FirsttimeKeypress = False Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    Else
                        TextBox1.Text = "" : TextBox1.Clear()
                    End If
                End If

                If Me.TextLoadType = CybeVia.TextLoadType.ProperCase Then

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.DrCr Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf e.KeyChar = "c" Or e.KeyChar = "d" Or e.KeyChar = "C" Or e.KeyChar = "D" Then
                        TextBox1.Clear() : e.KeyChar = UCase(e.KeyChar) : TextBox1.Select(TextBox1.Text.Length, 0)
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only D OR C  Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                    End If
                ElseIf Me.TextLoadType = CybeVia.TextLoadType.YesNo Then
                    If Asc(e.KeyChar) = 27 Then
                        e.KeyChar = TextBox1.Text
                        Exit Sub
                    ElseIf e.KeyChar = "y" Or e.KeyChar = "n" Or e.KeyChar = "Y" Or e.KeyChar = "N" Then
                        TextBox1.Clear() : e.KeyChar = UCase(e.KeyChar) : TextBox1.Select(TextBox1.Text.Length, 0)
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Y OR N  Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                        TextBox1.Text = tmpRestoreOldText : TextBox1.Focus()
                    End If
                ElseIf Me.TextLoadType = CybeVia.TextLoadType.VP Then

                    If Asc(e.KeyChar) = 27 Then
                        e.KeyChar = TextBox1.Text
                        Exit Sub
                    ElseIf e.KeyChar = "p" Or e.KeyChar = "v" Or e.KeyChar = "P" Or e.KeyChar = "V" Then
                        TextBox1.Clear() : e.KeyChar = UCase(e.KeyChar) : TextBox1.Select(TextBox1.Text.Length, 0)
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only V OR P  Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                        TextBox1.Text = tmpRestoreOldText : TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateText Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = 8 Then

                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.DateDDMMText Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = 8 Then
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                        TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf Char.IsDigit(e.KeyChar) Then
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.NumbericOnly Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf Char.IsDigit(e.KeyChar) Then
                    ElseIf Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Then

                    ElseIf Not TextBox1.Text.Contains(".") And e.KeyChar = "." Then
                    ElseIf Not TextBox1.Text.Contains("-") And Len(TextBox1.Text) = 0 And e.KeyChar = "-" Then
                    ElseIf Not TextBox1.Text.Contains("-") And Len(TextBox1.Text) > 0 And e.KeyChar = "-" Then : e.Handled = True : Exit Sub
                    ElseIf TextBox1.Text.Contains(".") And e.KeyChar = "." Then : e.Handled = True : Exit Sub
                    ElseIf TextBox1.Text.Contains("-") And e.KeyChar = "-" Then : e.Handled = True : Exit Sub

                    ElseIf Asc(e.KeyChar) = 8 Then
                    ElseIf Asc(e.KeyChar) = 45 And Len(TextBox1.Text) = 0 Then
                    Else
                        e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.FormullaText Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "%" Or e.KeyChar = "(" Or e.KeyChar = ")" Or e.KeyChar = "-" Or e.KeyChar = "/" Or e.KeyChar = "*" Or e.KeyChar = "+" Or e.KeyChar = "l" Or e.KeyChar = "L" Or e.KeyChar = "k" Or e.KeyChar = "K" Or e.KeyChar = "o" Or e.KeyChar = "O" Then

                    Else
                        If Asc(e.KeyChar) = 8 Then
                        Else
                            e.Handled = True : TextBox1.Focus() : TextBox1.SelectionStart = TextBox1.Text.Length
                        End If
                    End If
                ElseIf Me.TextLoadType = CybeVia.TextLoadType.FormullaTextBox Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "%" Or e.KeyChar = "(" Or e.KeyChar = ")" Or e.KeyChar = "-" Or e.KeyChar = "/" Or e.KeyChar = "*" Or e.KeyChar = "+" Then

                    Else
                        If Asc(e.KeyChar) = 8 Then
                        Else
                            e.Handled = True : TextBox1.Focus() : TextBox1.SelectionStart = TextBox1.Text.Length
                        End If
                    End If

                ElseIf Me.TextLoadType = CybeVia.TextLoadType.DisountMarkup Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "+" Then

                    Else
                        If Asc(e.KeyChar) = 8 Then
                        Else
                            e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Digits Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                        End If
                    End If
                ElseIf Me.TextLoadType = CybeVia.TextLoadType.AlphabetOnly Then
                    If Asc(e.KeyChar) = 27 Then
                        Exit Sub
                    ElseIf Char.IsLetter(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Then
                    Else
                        If Asc(e.KeyChar) = 8 Then
                        Else
                            e.Handled = True : YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Sorry Only Character & Spaces Allowed!!" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : TextBox1.Focus()
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Ends the Enter cycle begun in KeyPress by clearing WaitEnterResponse, then re-cases
    ''' ProperCase, UpperCase and formula text when refreshTest is set.
    ''' </summary>
    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then WaitEnterResponse = False
        If Not refreshTest Then Exit Sub
        ' Selected text (a box entered to be typed over, where the key that moved on is released)
        ' is left as it is: replacing Text clears the selection under Mono.
        If TextBox1.SelectionLength > 0 Then Exit Sub

        ' Caret offset within the current line, restored after the rewrite because assigning Text
        ' moves the caret; for "abc" with the caret at 3, UCase gives "ABC" with the caret still
        ' at 3.
        Dim tmpPosition As Integer = TextBox1.SelectionStart - TextBox1.GetFirstCharIndexOfCurrentLine

        If Me.TextLoadType = CybeVia.TextLoadType.ProperCase Then
            TextBox1.Text = UppercaseFirstLetter(TextBox1.Text)
            TextBox1.SelectionStart = tmpPosition

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.FormullaText Or Me.TextLoadType = CybeVia.TextLoadType.UpperCase Then
            TextBox1.Text = UCase(TextBox1.Text)
            TextBox1.SelectionStart = tmpPosition

        ElseIf Me.TextLoadType = CybeVia.TextLoadType.FormullaTextBox Then
            TextBox1.Text = UCase(TextBox1.Text)
            TextBox1.SelectionStart = tmpPosition

        End If

    End Sub
    ''' <summary>
    ''' In grid mode Tab is made an input key so it does not move focus; subscribers get it as a
    ''' synthetic Enter through Text_KeyDown, with ValidEnterKey True only while that event runs.
    ''' </summary>
    Private Sub TextBox1_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextBox1.PreviewKeyDown
        If e.KeyCode = Keys.Tab And Me.TextFromGrid = CybeVia.TextFromGrid.GridText Then
            e.IsInputKey = True
            ValidEnterKey = True
            RaiseEvent Text_KeyDown(sender, New KeyEventArgs(Keys.Enter))
            ValidEnterKey = False
        End If
    End Sub
    ''' <summary>
    ''' Runs for user typing and for every assignment to Text, including those made in this class.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Lets the next KeyUp re-case the text.
        refreshTest = True

        RaiseEvent Text_Change(sender, e)
        If Me.TextLoadType = CybeVia.TextLoadType.YesNo Or Me.TextLoadType = CybeVia.TextLoadType.DrCr Then TextBox1.TextAlign = HorizontalAlignment.Center
        If Me.TextLoadType = CybeVia.TextLoadType.VP Then TextBox1.TextAlign = HorizontalAlignment.Center


        ' Formatting happens only while the box is not focused, so typed digits are left alone,
        ' and assigning the formatted text re-enters this handler. Under a culture that groups
        ' with commas, FormatNumber("1234.5", 2) gives "1,234.50".
        If Not TextBox1.Focused And Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci And Len(TextBox1.Text) > 0 Then
            If Me.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty Then
                TextBox1.Text = FormatNumber(TextBox1.Text, Me.TextDecimalLen)
            End If
            If Me.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency Then
                TextBox1.Text = KPCurrencyFormat(TextBox1.Text, Me.TextDecimalLen)
            End If
        End If

        If Me.TextLoadType = CybeVia.TextLoadType.NumbericOnly Or Me.TextLoadType = CybeVia.TextLoadType.NumbericDeci Or Me.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma Then
            ' A single character that is not a digit, '.' or '-' clears the box; for example, "a"
            ' set from code becomes "".
            If Not System.Text.RegularExpressions.Regex.IsMatch(TextBox1.Text, "[0-9.-]") And Len(TextBox1.Text) = 1 Then TextBox1.Text = "" : Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Sizes and aligns the inner box on focus. The V/P blocks run last and so set the final width:
    ''' 21 for V/P and Me.Width - 1 for every other type, YesNo included, while YesNo keeps its
    ''' height of 20. The alignment set later wins: V/P always ends centred, while Y/N and D/C end
    ''' centred unless TextAlign is TextAlignRight.
    ''' </summary>
    Public Sub KPTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        If CybeVia.TextLoadType.YesNo = Me.TextLoadType Then
            TextBox1.Width = 21
        Else
            TextBox1.Width = Me.Width - 1
        End If

        If Me.TextAlign = CybeVia.TextAlign.TextAlignRight Then
            TextBox1.TextAlign = HorizontalAlignment.Right
        End If
        If Me.TextLoadType = CybeVia.TextLoadType.YesNo Or Me.TextLoadType = CybeVia.TextLoadType.DrCr Then TextBox1.TextAlign = HorizontalAlignment.Center


        If CybeVia.TextLoadType.YesNo = Me.TextLoadType Then
            TextBox1.Width = 21
            TextBox1.Height = 20
            ' DoEvents lets pending layout and paint messages run before continuing.
            Application.DoEvents()
        Else
            TextBox1.Width = Me.Width - 1
            Application.DoEvents()
        End If

        If CybeVia.TextLoadType.VP = Me.TextLoadType Then
            TextBox1.Width = 21
        Else
            TextBox1.Width = Me.Width - 1
        End If

        If Me.TextAlign = CybeVia.TextAlign.TextAlignRight Then
            TextBox1.TextAlign = HorizontalAlignment.Right
        End If
        If Me.TextLoadType = CybeVia.TextLoadType.VP Then TextBox1.TextAlign = HorizontalAlignment.Center

        If CybeVia.TextLoadType.VP = Me.TextLoadType Then
            TextBox1.Width = 21
            TextBox1.Height = 20
            Application.DoEvents()
        Else
            TextBox1.Width = Me.Width - 1
            Application.DoEvents()
        End If

    End Sub
    ''' <summary>
    ''' Applies right alignment once the control's handle exists.
    ''' </summary>
    Private Sub KPTextBox_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        If Me.TextAlign = CybeVia.TextAlign.TextAlignRight Then
            TextBox1.TextAlign = HorizontalAlignment.Right
        End If

    End Sub
    Private Sub KPTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub
    ''' <summary>
    ''' As in GotFocus, the V/P block runs last, so only V/P keeps the 21-pixel width; YesNo keeps a
    ''' height of 20 and centre alignment.
    ''' </summary>
    Private Sub KPTextBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.TextLoadType = CybeVia.TextLoadType.YesNo Or Me.TextLoadType = CybeVia.TextLoadType.DrCr Then TextBox1.TextAlign = HorizontalAlignment.Center

        If CybeVia.TextLoadType.YesNo = Me.TextLoadType Then
            TextBox1.Width = 21
            TextBox1.Height = 20
        Else
            TextBox1.Width = Me.Width - 1
        End If

        If Me.TextLoadType = CybeVia.TextLoadType.VP Then TextBox1.TextAlign = HorizontalAlignment.Center

        If CybeVia.TextLoadType.VP = Me.TextLoadType Then
            TextBox1.Width = 21
            TextBox1.Height = 20
        Else
            TextBox1.Width = Me.Width - 1
        End If

    End Sub
    ''' <summary>
    ''' Leaving the control clears the shared Enter wait, so keys in this or another KPTextBox are
    ''' not blocked by a stale flag.
    ''' </summary>
    Private Sub KPTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        WaitEnterResponse = False
    End Sub
    ''' <summary>
    ''' Keeps the inner box sized to the control: Me.Width - 1 for every type but V/P, which gets
    ''' 21.
    ''' </summary>
    Private Sub KPTextBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If CybeVia.TextLoadType.YesNo = Me.TextLoadType Then
            TextBox1.Width = 21
        Else
            TextBox1.Width = Me.Width - 1
        End If

        If CybeVia.TextLoadType.VP = Me.TextLoadType Then
            TextBox1.Width = 21
        Else
            TextBox1.Width = Me.Width - 1
        End If
    End Sub

    ''' <summary>
    ''' Direct access to the inner text; setting it raises TextChanged just as typing does.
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
    ''' Validated is one of several points that clear WaitEnterResponse.
    ''' </summary>
    Private Sub TextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Validated
        WaitEnterResponse = False
    End Sub
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating

    End Sub

    ''' <summary>
    ''' Handles this control's own Text_Validate, so every RaiseEvent Text_Validate also clears
    ''' WaitEnterResponse.
    ''' </summary>
    Private Sub KPTextBox_Text_Validate(sender As Object) Handles MyClass.Text_Validate
        WaitEnterResponse = False
    End Sub

End Class
