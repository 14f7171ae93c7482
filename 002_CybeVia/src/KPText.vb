' Wraps one text box, TextBox1, and turns it into a typed entry field. The load type picks the
' character filter in KeyPress, the casing set on focus, the rewrite on key-up and the clean-up
' done when a value is accepted. An Enter keystroke goes through ccValid, and leaving the box
' after typing goes through TextBox1_Validated. Both parse and range-check dates, keep the last
' accepted value in the "Before" fields, and redraw it through LoadDate. The shared
' WaitEnterResponse flag makes the key handlers ignore input while an Enter is being checked;
' key-up, focus loss and validation clear it. Results leave the control through the Text_* events.
Partial Public Class KPText
    ''' <summary>
    ''' Raised at the end of TextBox1_KeyDown. It does not fire for Alt or Control chords, arrow
    ''' keys that move focus, or an any-year date Enter that ccValid rejects. F10 still reaches it
    ''' after the calculator closes.
    ''' </summary>
    Public Event Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Text_Validate(ByVal sender As System.Object)
    ''' <summary>
    ''' Raised only by TextBox1_Validated. It carries "Valid" and False once every clean-up has run.
    ''' It carries "Lic_Demo" and True for both the demo-limit and the out-of-range rejection of a
    ''' financial-year date. An out-of-range any-year date returns without raising it.
    ''' </summary>
    Public Event Text_Valid(ByVal sender As System.Object, ByVal errString As String, ByVal InValidEntry As Boolean)
    ''' <summary>
    ''' Raised only by ccValid, with "Error_1" and True, when an any-year date entered with Enter
    ''' falls outside TextDateStart..TextDateEnd.
    ''' </summary>
    Public Event Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean)
    ''' <summary>
    ''' Forwarded from every TextBox1.TextChanged, including changes the control makes itself
    ''' (type-over clearing, number formatting, LoadDate). Handlers therefore see intermediate
    ''' values as well as the value the user typed.
    ''' </summary>
    Public Event Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by KPText_GotFocus, a second handler on TextBox1.GotFocus beside TextBox1_GotFocus.
    ''' </summary>
    Public Event Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised after the background has been reset and WaitEnterResponse cleared.
    ''' </summary>
    Public Event Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Read afresh in every handler, so a change takes effect at the next key or focus event. The
    ''' defaults filled in HandleCreated are not re-applied by a later change.
    ''' </summary>
    Private myTextLoadType As TextELoadType
    Public Property TextELoadType() As TextELoadType
        Get
            Return myTextLoadType
        End Get
        Set(ByVal value As TextELoadType)
            myTextLoadType = value
        End Set
    End Property

    ''' <summary>
    ''' DateFinYear and DateAnyYear choose different parsers and checks. Only DateFinYear applies
    ''' the Lic_Demo limit and shows a range dialog. When a company is open, HandleCreated
    ''' overwrites the format and the range for DateFinYear.
    ''' </summary>
    Private myTextLoadDateType As TextELoadDateType
    Public Property TextLoadDateType() As TextELoadDateType
        Get
            Return myTextLoadDateType
        End Get
        Set(ByVal value As TextELoadDateType)
            myTextLoadDateType = value
        End Set
    End Property

    ''' <summary>
    ''' LoadDate uses this to draw the date, and both parsers receive it. For DateText, DateMMMYYYY
    ''' also turns off the KeyPress filter, so month letters can be typed.
    ''' </summary>
    Private myTextELoadDateFormat As TextELoadDateFormat
    Public Property TextLoadDateFormat() As TextELoadDateFormat
        Get
            Return myTextELoadDateFormat
        End Get
        Set(ByVal value As TextELoadDateFormat)
            myTextELoadDateFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Gives direct access to the inner text. Setting it raises Text_Change but runs no validation,
    ''' so the "Before" fields keep their old values.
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
    ''' Consulted only by TextChanged, and only for a NumbericDeci box that is not focused.
    ''' NumericQty goes through FormatNumber and NumericCurrency through KPCurrencyFormat.
    ''' </summary>
    Private myTextELoadNumericType As TextELoadNumericType
    Public Property TextELoadNumericType() As TextELoadNumericType
        Get
            Return myTextELoadNumericType
        End Get
        Set(ByVal value As TextELoadNumericType)
            myTextELoadNumericType = value
        End Set
    End Property

    ''' <summary>
    ''' Digits kept after the decimal point when a NumbericDeci value is formatted. With the default
    ''' of 2, "12.5" becomes "12.50" and "7" becomes "7.00".
    ''' </summary>
    Dim DecimalLenE As Integer = 2
    Public Property TextEDecimalLen() As Integer
        Get
            Return DecimalLenE
        End Get
        Set(ByVal value As Integer)
            DecimalLenE = value
        End Set
    End Property

    ''' <summary>
    ''' The last accepted date. LoadDate draws it, each parser receives it as "dd.MM.yyyy" text next
    ''' to the typed text, and it is replaced only after a new date passes every check.
    ''' </summary>
    Private MyTextDateBefore As DateTime = CDate("01-apr-2020")
    Public Property TextDateBefore() As DateTime
        Get
            Return MyTextDateBefore
        End Get
        Set(ByVal value As DateTime)
            MyTextDateBefore = value
            ' The box is redrawn at once. LoadDate writes nothing unless the load type is already
            ' DateText, so set the load type and the date format before this property.
            LoadDate()
        End Set
    End Property

    ''' <summary>
    ''' The last accepted CrDr value. Validation puts it back when the box is left empty. Unlike
    ''' TextDateBefore, setting it does not touch the displayed text.
    ''' </summary>
    Private MyTextDrCrBefore As String = "D"
    Public Property TextDrCrBefore() As String
        Get
            Return MyTextDrCrBefore
        End Get
        Set(ByVal value As String)
            MyTextDrCrBefore = value

        End Set
    End Property

    ''' <summary>
    ''' The last accepted YesNo value. Validation puts it back when the box is left empty, the same
    ''' way as for CrDr.
    ''' </summary>
    Private MyTextYesNoBefore As String = "Y"
    Public Property TextYesNoBefore() As String
        Get
            Return MyTextYesNoBefore
        End Get
        Set(ByVal value As String)
            MyTextYesNoBefore = value

        End Set
    End Property

    ''' <summary>
    ''' With LockTrue, every key except Enter is swallowed and the box turns red. Enter still runs
    ''' ccValid and then moves focus on, but Text_Validate is not raised.
    ''' </summary>
    Private myTextLocked As TextELocked
    Public Property TextLocked() As TextELocked
        Get
            Return myTextLocked
        End Get
        Set(ByVal value As TextELocked)
            myTextLocked = value
        End Set
    End Property

    Private myTextAlign As TextEAlign
    Public Property TextAlign() As TextEAlign
        Get
            Return myTextAlign
        End Get
        Set(ByVal value As TextEAlign)
            myTextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Draws MyTextDateBefore in the layout chosen by TextLoadDateFormat, then swaps the hyphens
    ''' for the configured separator. Example: 5 March 2021 with DateDDMMYYYY and the slash
    ''' separator gives "05-03-2021", then "05/03/2021". DateMMMYYYY gives "Mar/2021", with the
    ''' month abbreviation taken from the current culture. DateFinYear and DateAnyYear draw alike;
    ''' only the format matters.
    ''' </summary>
    Private Sub LoadDate()
        Dim num As String
        ' Maps the configured separator constant to the character written between the date parts.
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Minus Then
            num = "-"
        End If
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Slash Then
            num = "/"
        End If
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Point Then
            num = "."
        End If
        Dim dateFormat As String
        ' Does nothing for any other load type, so callers can run it unconditionally after
        ' changing the stored date.
        If ((Me.TextELoadType = TextELoadType.DateText)) Then
            If (TextLoadDateType = TextELoadDateType.DateAnyYear) And (TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY) Then
                dateFormat = "dd-MM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)
            ElseIf (TextLoadDateType = TextELoadDateType.DateAnyYear) And (TextLoadDateFormat = TextELoadDateFormat.DateMMDDYYYY) Then
                dateFormat = "MM-dd-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)
            ElseIf (TextLoadDateType = TextELoadDateType.DateAnyYear) And (TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY) Then
                dateFormat = "MMM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)

            ElseIf (TextLoadDateType = TextELoadDateType.DateFinYear) And (TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY) Then
                dateFormat = "dd-MM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)
            ElseIf (TextLoadDateType = TextELoadDateType.DateFinYear) And (TextLoadDateFormat = TextELoadDateFormat.DateMMDDYYYY) Then
                dateFormat = "MM-dd-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)
            ElseIf (TextLoadDateType = TextELoadDateType.DateFinYear) And (TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY) Then
                dateFormat = "MMM-yyyy"
                TextBox1.Text = Replace(MyTextDateBefore.ToString(dateFormat), "-", num)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Inclusive lower bound for accepted dates. For DateFinYear, HandleCreated replaces it with
    ''' the company's financial-year start.
    ''' </summary>
    Private MyTextDateStart As DateTime = CDate("15-Aug-1947")
    Public Property TextDateStart() As DateTime
        Get
            Return MyTextDateStart
        End Get
        Set(ByVal value As DateTime)
            MyTextDateStart = value
        End Set
    End Property

    ''' <summary>
    ''' Inclusive upper bound for accepted dates. For DateFinYear, HandleCreated replaces it with
    ''' the day before the next financial-year start.
    ''' </summary>
    Private MyTextDateEnd As DateTime = CDate("01-apr-2099")
    Public Property TextDateEnd() As DateTime
        Get
            Return MyTextDateEnd
        End Get
        Set(ByVal value As DateTime)
            MyTextDateEnd = value
        End Set
    End Property

    ''' <summary>
    ''' When Lic_Demo is set, financial-year dates on or after this are rejected. The default is the
    ''' moment the control was constructed.
    ''' </summary>
    Private MyTextDateDemo As DateTime = Now()
    Public Property TextDateDemo() As DateTime
        Get
            Return MyTextDateDemo
        End Get
        Set(ByVal value As DateTime)
            MyTextDateDemo = value

        End Set
    End Property

    ''' <summary>
    ''' Refreshed by every KeyDown from the modifier state. While it is true, KeyPress does not
    ''' clear the box on the first character.
    ''' </summary>
    Dim ControlShiftAltPress As Boolean
    ''' <summary>
    ''' Reset on each focus and set by Home, Left or Right. After the caret has been moved on
    ''' purpose, the next character edits the text instead of replacing it.
    ''' </summary>
    Dim FirsttimeKeypress As Boolean
    Dim validate_date As Boolean
    Dim tmpGotFocusValue As String
    ''' <summary>
    ''' Set by each KeyDown or KeyPress that WaitEnterResponse does not block. Validated re-parses a
    ''' date only when it is set, so tabbing through a date box untouched keeps the stored date.
    ''' </summary>
    Dim tmpFirstTimeKeyPress As Boolean
    ''' <summary>
    ''' Prepares the box for a new visit. It resets the per-visit flags, sets the colour (silver
    ''' while focused, red when locked, white again on LostFocus) and sets the casing.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' With this false, the first printable key typed at position 0 empties the box before the
        ' character goes in.
        FirsttimeKeypress = False
        EnterKey_NotValid = False
        ' Taken from the keyboard, the box is typed over, as a Windows text box is.
        TextBox1.SelectAll()

        TextBox1.BackColor = System.Drawing.Color.Silver
        If Me.TextLocked = TextELocked.LockTrue Then
            TextBox1.BackColor = System.Drawing.Color.Red
            TextBox1.SelectionStart = 0
        ElseIf Me.TextELoadType = TextELoadType.UpperCase Then
            ' CharacterCasing converts characters as they are typed. Email shares lower case with
            ' LowerCase; KeyUp lower-cases pasted text as well.
            TextBox1.CharacterCasing = CharacterCasing.Upper
        ElseIf Me.TextELoadType = TextELoadType.NormalCase Then
            TextBox1.CharacterCasing = CharacterCasing.Normal
        ElseIf (Me.TextELoadType = TextELoadType.LowerCase) Or (Me.TextELoadType = TextELoadType.Email) Then
            TextBox1.CharacterCasing = CharacterCasing.Lower
        End If
    End Sub

    ''' <summary>
    ''' Fills starting values when the inner box's window handle is created. An empty DateText gets
    ''' 1 April of the current year, an empty CrDr gets "D" and an empty YesNo gets "N". ProperCase
    ''' and Email are emptied whatever they held.
    ''' </summary>
    Private Sub TextBox1_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.HandleCreated
        If (Me.TextELoadType = TextELoadType.DateText) And (TextBox1.Text = "") Then
            ' The year string and the "04" and "01" strings are converted to integers for the Date
            ' constructor. In 2024 this is 1 April 2024. The Date is then turned into text by the
            ' current culture, not by LoadDate, and MyTextDateBefore is left unchanged.
            TextBox1.Text = New Date(Now.ToString("yyyy"), "04", "01")
        End If
        If (Me.TextELoadType = TextELoadType.CrDr) And (TextBox1.Text = "") Then
            TextBox1.Text = "D"
            ' Puts the caret after the single letter, so typing replaces it through the CrDr
            ' branch of KeyPress.
            TextBox1.Select(TextBox1.Text.Length, 0)
            TextBox1.TextAlign = HorizontalAlignment.Center
        End If
        If (Me.TextELoadType = TextELoadType.YesNo) And (TextBox1.Text = "") Then
            TextBox1.Text = "N"
            TextBox1.Select(TextBox1.Text.Length, 0)
            TextBox1.TextAlign = HorizontalAlignment.Center
        End If
        If (Me.TextELoadType = TextELoadType.ProperCase) Then
            TextBox1.Text = ""
        End If
        If (Me.TextELoadType = TextELoadType.Email) Then
            TextBox1.Text = ""
        End If
        ' Builds the financial-year range from the company's FYBegin and forces the MM-dd-yyyy
        ' layout. With FYBegin 1 April 2024: the start is 1 Apr 2024 and the end is 1 Apr 2025
        ' minus a day, 31 Mar 2025. Under Lic_Demo the limit is 1 Apr plus 31 days minus one, 1
        ' May 2024, so only April dates are accepted. Without Lic_Demo the limit equals the end
        ' date.
        If (CurrentCompOpen) And (TextLoadDateType = TextELoadDateType.DateFinYear) Then
            TextLoadDateFormat = TextELoadDateFormat.DateMMDDYYYY
            TextDateStart = NewGlobalConstant.CompanyInfoIxdatix.FYBegin
            TextDateEnd = DateAdd("d", -1, DateAdd("yyyy", 1, NewGlobalConstant.CompanyInfoIxdatix.FYBegin))
            If (Lic_Demo) Then
                TextDateDemo = DateAdd("d", -1, DateAdd("d", 31, NewGlobalConstant.CompanyInfoIxdatix.FYBegin))
            Else
                TextDateDemo = DateAdd("d", -1, DateAdd("yyyy", 1, NewGlobalConstant.CompanyInfoIxdatix.FYBegin))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles navigation and the calculator before the key reaches the host. Keys are ignored
    ''' while an Enter is still being checked.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If WaitEnterResponse Then
            Exit Sub
        End If
        tmpFirstTimeKeyPress = True
        If e.Alt Or e.Control Or e.Shift Then
            ControlShiftAltPress = True
        Else
            ControlShiftAltPress = False
        End If

        ' Any chord with Alt or Control returns here, so it reaches neither the navigation below
        ' nor Text_KeyDown.
        If (e.Alt Or e.Control) And e.KeyCode = 70 Then
            Exit Sub
        ElseIf (e.Alt Or e.Control) Then
            Exit Sub
        End If

        If e.Alt And e.KeyCode = Keys.F3 Then
            Dim info = New frmMasterAltF3()
            info.ShowDialog(Me)
            info.Dispose()
            info.Close()
        End If


        ' Marks that the caret was moved, so KeyPress will not wipe the text on the next
        ' character.
        If e.KeyCode = Keys.Home Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            FirsttimeKeypress = True
        End If

        If Me.TextELoadType = TextELoadType.NumbericDeci Then
            If Asc(e.KeyCode) = 109 Then
                Exit Sub
            End If
        End If

        If (e.Control Or e.Control) And e.KeyCode = Keys.C Then
            If TextBox1.SelectedText = "" Then Exit Sub
            Try
                Clipboard.SetData(DataFormats.Text, TextBox1.SelectedText)
            Catch ex As Exception
            End Try

        Else
            ' Shows the calculator modally and copies the shared tmpCalulaterValue into the box
            ' when it is not empty. Execution then continues and Text_KeyDown is raised for F10.
            If e.KeyCode = Keys.F10 Then
                frmCalculator.ShowDialog(Me)
                frmCalculator.Dispose()
                If Len(GlobalConstant.tmpCalulaterValue) > 0 Then
                    TextBox1.Text = GlobalConstant.tmpCalulaterValue
                End If
            End If

            ' Up and Down always move focus, backward or forward, through SendKeys. Left moves
            ' focus only with the caret at position 0, and Right only with the caret at the end,
            ' so inside the text they still move the caret. Example: "123" with the caret at 3
            ' tabs forward on Right.
            If e.KeyCode = Keys.Up Then
                SendKeys.Send("+{TAB}")
                TextBox1.SelectionStart = 0
            ElseIf e.KeyCode = Keys.Left And Me.TextBox1.SelectionStart = 0 Then
                SendKeys.Send("+{TAB}")
                TextBox1.SelectionStart = 0
            ElseIf e.KeyCode = Keys.Right And Me.TextBox1.SelectionStart = Len(Me.TextBox1.Text) Then
                SendKeys.Send("{TAB}")
                TextBox1.SelectionStart = 0
            ElseIf e.KeyCode = Keys.Down Then
                SendKeys.Send("{TAB}")
                TextBox1.SelectionStart = 0
            Else
                ' An any-year date is checked on Enter here, and a rejected date returns before
                ' Text_KeyDown. ccValid clears WaitEnterResponse as its first step, so the
                ' KeyPress for the same Enter is not blocked and checks the text again.
                If (Me.TextELoadType = TextELoadType.DateText) And (TextLoadDateType = TextELoadDateType.DateAnyYear) Then
                    If e.KeyCode = Keys.Enter Then
                        WaitEnterResponse = True
                        If ccValid() = False Then
                            WaitEnterResponse = False
                            Exit Sub
                        End If
                    End If

                End If
                RaiseEvent Text_KeyDown(sender, e)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Filters every typed character by load type. It also turns Enter into validation plus a
    ''' forward focus move, and turns the first key of a visit into a type-over.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If WaitEnterResponse Then
            Exit Sub
        End If
        tmpFirstTimeKeyPress = True
        If Asc(e.KeyChar) = 16 Then
            Exit Sub
        End If
        ' Enter (character 13) is checked before anything else. A rejected value returns without
        ' setting e.Handled, and focus stays in the box.
        If (Asc(e.KeyChar) = 13) Then
            WaitEnterResponse = True
            If ccValid() = False Then
                WaitEnterResponse = False
                Exit Sub
            End If
            ' An accepted Enter is reported before focus moves on, as KPTextBox does; not for a locked box.
            If Me.TextLocked <> TextELocked.LockTrue Then RaiseEvent Text_Validate(sender)
        End If

        ' A locked box swallows every key except Enter and shows red, so its text cannot be typed
        ' over.
        If (Me.TextLocked = TextELocked.LockTrue) And Not (Asc(e.KeyChar) = 13) Then
            TextBox1.BackColor = System.Drawing.Color.Red
            e.Handled = True
        ElseIf (Me.TextLocked = TextELocked.LockTrue) And (Asc(e.KeyChar) = 13) Then
            refreshTest = True
            If EnterKey_NotValid = False Then
                SendKeys.Send("{TAB}")
            Else
                EnterKey_NotValid = False
            End If
            e.Handled = True
        ElseIf (Asc(e.KeyChar) = 13) And (EnterKey_NotValid = False) Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf (Asc(e.KeyChar) = 13) Then
            EnterKey_NotValid = False
            e.Handled = True
        Else
            EnterKey_NotValid = False
            ' Type-over: on a fresh visit with the caret at 0, no arrow or Home used and no
            ' modifier held, the box is emptied before the character is inserted. Example: the box
            ' shows "1,250.00", focus selects it all, and typing 7 leaves "7". Escape is exempt.
            ' Backspace is not, so it empties the box before the branch below moves focus back.
            If (TextBox1.SelectionStart = 0) And (FirsttimeKeypress = False) And (ControlShiftAltPress = False) Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                Else
                    TextBox1.Text = ""
                    TextBox1.Clear()
                End If
            End If

            ' Escape is consumed here, so it never reaches the text or the load-type branches.
            If Asc(e.KeyChar) = 27 Or Asc(e.KeyChar) = 6 Then
                e.Handled = True

            ElseIf (Asc(e.KeyChar) = 8) And (TextBox1.SelectionStart.ToString = "0") Then
                SendKeys.Send("+{TAB}")
                e.Handled = True

            ElseIf Me.TextELoadType = TextELoadType.AlphabetOnly Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf Char.IsLetter(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Then
                ElseIf Asc(e.KeyChar) = 8 Then
                Else
                    e.Handled = True
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Sorry Only Character & Spaces Allowed!!"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    TextBox1.Focus()
                    Exit Sub
                End If

            ElseIf Me.TextELoadType = TextELoadType.NumbericOnly Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf Char.IsDigit(e.KeyChar) Then
                ElseIf Asc(e.KeyChar) = 8 Then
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
            ElseIf Me.TextELoadType = TextELoadType.NumbericDeci Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
                ElseIf Asc(e.KeyChar) = 8 Then
                ElseIf Asc(e.KeyChar) = 45 Then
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

            ElseIf Me.TextELoadType = TextELoadType.NumbericOnlyWithoutComma Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf Char.IsDigit(e.KeyChar) Then
                ElseIf Asc(e.KeyChar) = 8 Then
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
            ElseIf Me.TextELoadType = TextELoadType.DisountMarkup Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "+" Then
                ElseIf Asc(e.KeyChar) = 8 Then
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
            ElseIf (Me.TextELoadType = TextELoadType.DateText) And (Not (TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY)) Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = 8 Then
                ElseIf Asc(e.KeyChar) = 8 Then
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
            ElseIf Me.TextELoadType = TextELoadType.CrDr Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf e.KeyChar = "c" Or e.KeyChar = "d" Or e.KeyChar = "C" Or e.KeyChar = "D" Then
                    TextBox1.Clear()
                    e.KeyChar = UCase(e.KeyChar)
                    TextBox1.Select(TextBox1.Text.Length, 0)
                ElseIf Asc(e.KeyChar) = 8 Then
                Else
                    e.Handled = True
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Sorry Only D OR C  Allowed!!"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    TextBox1.Focus()

                End If
            ElseIf Me.TextELoadType = TextELoadType.YesNo Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf e.KeyChar = "y" Or e.KeyChar = "n" Or e.KeyChar = "Y" Or e.KeyChar = "N" Then
                    TextBox1.Clear()
                    e.KeyChar = UCase(e.KeyChar)
                    TextBox1.Select(TextBox1.Text.Length, 0)
                ElseIf Asc(e.KeyChar) = 8 Then
                Else
                    e.Handled = True
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Sorry Only Y OR N  Allowed!!"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    TextBox1.Focus()

                End If
            ElseIf Me.TextELoadType = TextELoadType.FormullaText Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "%" Or e.KeyChar = "(" Or e.KeyChar = ")" Or e.KeyChar = "-" Or e.KeyChar = "/" Or e.KeyChar = "*" Or e.KeyChar = "+" _
                   Or e.KeyChar = "l" Or e.KeyChar = "L" Or e.KeyChar = "k" Or e.KeyChar = "K" Or e.KeyChar = "o" Or e.KeyChar = "O" Then
                ElseIf Asc(e.KeyChar) = 8 Then
                Else
                    e.Handled = True
                    TextBox1.Focus()
                    TextBox1.SelectionStart = TextBox1.Text.Length
                End If
            ElseIf Me.TextELoadType = TextELoadType.FormullaTextBox Then
                If Asc(e.KeyChar) = 27 Then
                    Exit Sub
                ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "%" Or e.KeyChar = "(" Or e.KeyChar = ")" Or e.KeyChar = "-" Or e.KeyChar = "/" Or e.KeyChar = "*" Or e.KeyChar = "+" Then
                ElseIf Asc(e.KeyChar) = 8 Then
                Else
                    e.Handled = True
                    TextBox1.Focus()
                    TextBox1.SelectionStart = TextBox1.Text.Length
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ends the Enter wait when the key is released. For text-rewriting types it replaces the whole
    ''' text on every key release.
    ''' </summary>
    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            WaitEnterResponse = False
        End If
        ' Selected text (a box entered to be typed over, where the key that moved on is released)
        ' is left as it is: replacing Text clears the selection under Mono.
        If TextBox1.SelectionLength > 0 Then Exit Sub
        ' The caret is saved as an offset within the current line, which in a single-line box is
        ' the caret position itself. Assigning Text resets the caret, so it is put back after each
        ' rewrite.
        Dim idx = TextBox1.SelectionStart - TextBox1.GetFirstCharIndexOfCurrentLine()
        If Me.TextELoadType = TextELoadType.ProperCase Then
            ' The whole text goes through UppercaseFirstLetter on each key release, not just the
            ' character typed.
            TextBox1.Text = UppercaseFirstLetter(TextBox1.Text)
            TextBox1.SelectionStart = idx
        ElseIf Me.TextELoadType = TextELoadType.Email Then
            TextBox1.Text = LCase(TextBox1.Text)
            TextBox1.SelectionStart = idx
        ElseIf Me.TextELoadType = TextELoadType.FormullaText Then
            TextBox1.Text = UCase(TextBox1.Text)
            TextBox1.SelectionStart = idx
        ElseIf Me.TextELoadType = TextELoadType.FormullaTextBox Then
            TextBox1.Text = UCase(TextBox1.Text)
            TextBox1.SelectionStart = idx
        End If
    End Sub


    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave

    End Sub

    ''' <summary>
    ''' Clearing the flag here means a dialog or focus jump during an Enter check cannot leave the
    ''' box refusing keys on its next visit.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        TextBox1.BackColor = System.Drawing.Color.White
        WaitEnterResponse = False
        RaiseEvent Text_LostFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Number formatting runs only while the box is not focused. Values written by code or by
    ''' validation get formatted; typing does not. Example: NumericQty with two decimals turns
    ''' "1234.5" into "1,234.50" under a culture that groups with commas. The assignment raises
    ''' TextChanged again, so this handler runs nested and Text_Change fires for both calls.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If (TextBox1.Focused = False) And Me.TextELoadType = TextELoadType.NumbericDeci And Len(TextBox1.Text) > 0 Then
            If Me.TextELoadNumericType = TextELoadNumericType.NumericQty Then
                TextBox1.Text = FormatNumber(TextBox1.Text, TextEDecimalLen)
            ElseIf Me.TextELoadNumericType = TextELoadNumericType.NumericCurrency Then
                TextBox1.Text = KPCurrencyFormat(TextBox1.Text, TextEDecimalLen)
            End If
        End If
        RaiseEvent Text_Change(sender, e)
    End Sub

    Private Sub KPText_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        RaiseEvent Text_GotFocus(sender, e)
    End Sub


    ''' <summary>
    ''' CrDr and YesNo boxes are forced to 22 wide, and the inner box is kept one pixel narrower
    ''' than the control. The text present at load is stored as the fallback for those two types.
    ''' </summary>
    Private Sub KPText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Me.TextELoadType = TextELoadType.CrDr) Or (Me.TextELoadType = TextELoadType.YesNo) Then
            Me.Width = 22
            Application.DoEvents()
        End If
        TextBox1.Width = Me.Width - 1
        If (Me.TextELoadType = TextELoadType.YesNo) Then
            MyTextYesNoBefore = TextBox1.Text
        End If
        If (Me.TextELoadType = TextELoadType.CrDr) Then
            MyTextDrCrBefore = TextBox1.Text
        End If
        If ((Me.TextELoadType = TextELoadType.YesNo) Or (Me.TextELoadType = TextELoadType.CrDr)) Then
            TextBox1.TextAlign = HorizontalAlignment.Center
        End If
    End Sub

    Private Sub KPText_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        WaitEnterResponse = False
    End Sub

    ''' <summary>
    ''' Re-applies the fixed width on every resize, so a layout cannot widen a CrDr or YesNo box.
    ''' The nested resize sets the same width and does not grow further.
    ''' </summary>
    Private Sub KPText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If (Me.TextELoadType = TextELoadType.CrDr) Or (Me.TextELoadType = TextELoadType.YesNo) Then
            Me.Width = 22
            Application.DoEvents()
        End If
        TextBox1.Width = Me.Width - 1
    End Sub

    ''' <summary>
    ''' Runs after focus has left the box. It repeats ccValid's checks but reports through
    ''' Text_Valid, and it re-parses a date only if a key was pressed. On a date failure it pulls
    ''' focus back and redraws the previous date.
    ''' </summary>
    Private Sub TextBox1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Validated
        WaitEnterResponse = False
        Dim tmpDate As Date
        Dim tmpDate1 As Date
        If (tmpFirstTimeKeyPress = True) And (Me.TextELoadType = TextELoadType.DateText) And (TextLoadDateType = TextELoadDateType.DateFinYear) Then
            ' The parser receives the typed text, the previous date as "dd.MM.yyyy" and the chosen
            ' layout. Its result goes through the same two checks as in ccValid.
            tmpDate = NewGlobalConstant.SetDateString_2_DateIxdatix(TextBox1.Text, MyTextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            ' The demo limit is checked before the range, so its message wins when both fail. With
            ' the 1 April 2024 example, 15 May 2024 gets the demo message.
            If tmpDate >= TextDateDemo And Lic_Demo = True Then
                RaiseEvent Text_Valid(sender, "Lic_Demo", True)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                LoadDate()
                Exit Sub
            End If
            If tmpDate < TextDateStart Or tmpDate > TextDateEnd Then
                RaiseEvent Text_Valid(sender, "Lic_Demo", True)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Date is out of range in current financial year."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                TextBox1.Focus()
                LoadDate()
                Exit Sub
            End If

            ' The shared LastCheckDate takes the previous date before it is replaced. LoadDate
            ' then redraws the accepted date in the configured layout.
            LastCheckDate = MyTextDateBefore
            MyTextDateBefore = tmpDate
            LoadDate()
        End If
        If (tmpFirstTimeKeyPress = True) And (Me.TextELoadType = TextELoadType.DateText) And (TextLoadDateType = TextELoadDateType.DateAnyYear) Then
            tmpDate1 = NewGlobalConstant.SetDateString_2_DateAnyYear(TextBox1.Text, MyTextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            ' An any-year date out of range is reverted without a dialog or an event, and focus is
            ' pulled back.
            If tmpDate1 < Format(TextDateStart, "dd-MMM-yyyy") Or tmpDate1 > TextDateEnd Then
                TextBox1.Focus()
                LoadDate()
                Exit Sub
            End If
            LastCheckDate = MyTextDateBefore
            MyTextDateBefore = tmpDate1
            LoadDate()
        End If

        ' An empty CrDr box gets its last accepted letter back. In every other case the current
        ' text is stored in MyTextDrCrBefore.
        If (Me.TextELoadType = TextELoadType.CrDr) And (TextBox1.Text = "") Then
            TextBox1.Text = MyTextDrCrBefore
        Else
            MyTextDrCrBefore = TextBox1.Text
        End If

        If (Me.TextELoadType = TextELoadType.YesNo) And (TextBox1.Text = "") Then
            TextBox1.Text = MyTextYesNoBefore
        Else
            MyTextYesNoBefore = TextBox1.Text
        End If

        ' An empty box becomes zero, and FormatNumber with 0 decimals turns "0.00" into "0".
        ' Example: "1234" becomes "1,234" where the culture groups with commas.
        If Me.TextELoadType = TextELoadType.NumbericOnly Then
            If TextBox1.Text = "" Then
                TextBox1.Text = "0.00"
            End If
            TextBox1.Text = FormatNumber(TextBox1.Text, 0)
        End If
        If Me.TextELoadType = TextELoadType.NumbericDeci Then
            ' An entry that is no number (empty, a lone minus sign, two decimal points) becomes zero.
            If Not IsNumeric(TextBox1.Text) Then
                TextBox1.Text = "0.00"
            End If
            ' Example: "-5" with DecimalLenE 2 becomes "-5.00".
            TextBox1.Text = FormatNumber(TextBox1.Text, DecimalLenE)
        End If
        If Me.TextELoadType = TextELoadType.NumbericOnlyWithoutComma Then
            If TextBox1.Text = "" Then
                TextBox1.Text = "0.00"
            End If
            TextBox1.Text = Format(TextBox1.Text, "")

        End If

        ' Reached only when no date check failed, and raised for every load type, including those
        ' with no checks.
        RaiseEvent Text_Valid(sender, "Valid", False)

    End Sub


    ''' <summary>
    ''' Runs when Enter is pressed. It applies the same checks and clean-up as TextBox1_Validated,
    ''' but whether or not a key was typed. It returns False only for a rejected date; every other
    ''' case is normalised and returns True.
    ''' </summary>
    Private Function ccValid() As Boolean
        ccValid = True
        Dim tmpDate As Date
        Dim tmpDate1 As Date
        ' Cleared on entry, so whichever caller set the flag finds it false again on return,
        ' whatever the outcome.
        WaitEnterResponse = False

        If (Me.TextELoadType = TextELoadType.DateText) And (TextLoadDateType = TextELoadDateType.DateFinYear) Then
            tmpDate = NewGlobalConstant.SetDateString_2_DateIxdatix(TextBox1.Text, MyTextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            ' Demo and range failures show a dialog, redraw the previous date and return False.
            ' Both callers then stop handling the Enter.
            If tmpDate >= TextDateDemo And Lic_Demo = True Then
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
            If tmpDate < TextDateStart Or tmpDate > TextDateEnd Then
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
            LastCheckDate = MyTextDateBefore
            MyTextDateBefore = tmpDate
            LoadDate()
        End If
        If (Me.TextELoadType = TextELoadType.DateText) And (TextLoadDateType = TextELoadDateType.DateAnyYear) Then
            tmpDate1 = NewGlobalConstant.SetDateString_2_DateAnyYear(TextBox1.Text, MyTextDateBefore.ToString("dd.MM.yyyy"), TextLoadDateFormat)
            ' The only place Text_Validvij is raised, after the previous date has been redrawn.
            If tmpDate1 < Format(TextDateStart, "dd-MMM-yyyy") Or tmpDate1 > TextDateEnd Then
                TextBox1.Focus()
                LoadDate()
                ccValid = False
                RaiseEvent Text_Validvij("Error_1", True)
                Exit Function
            End If
            LastCheckDate = MyTextDateBefore
            MyTextDateBefore = tmpDate1
            LoadDate()
        End If

        ' The same clean-up as in Validated, so a value accepted with Enter looks the same as one
        ' accepted by leaving the box.
        If (Me.TextELoadType = TextELoadType.CrDr) And (TextBox1.Text = "") Then
            TextBox1.Text = MyTextDrCrBefore
        Else
            MyTextDrCrBefore = TextBox1.Text
        End If

        If (Me.TextELoadType = TextELoadType.YesNo) And (TextBox1.Text = "") Then
            TextBox1.Text = MyTextYesNoBefore
        Else
            MyTextYesNoBefore = TextBox1.Text
        End If

        If Me.TextELoadType = TextELoadType.NumbericOnly Then
            If TextBox1.Text = "" Then
                TextBox1.Text = "0.00"
            End If
            TextBox1.Text = FormatNumber(TextBox1.Text, 0)
        End If
        If Me.TextELoadType = TextELoadType.NumbericDeci Then
            If Not IsNumeric(TextBox1.Text) Then
                TextBox1.Text = "0.00"
            End If
            TextBox1.Text = FormatNumber(TextBox1.Text, DecimalLenE)
        End If
        If Me.TextELoadType = TextELoadType.NumbericOnlyWithoutComma Then
            If TextBox1.Text = "" Then
                TextBox1.Text = "0.00"
            End If
            TextBox1.Text = Format(TextBox1.Text, "")

        End If

    End Function

    Private Sub KPText_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles Me.Text_Valid
    End Sub

    ''' <summary>
    ''' Clears the wait flag once more when the whole control finishes validating.
    ''' </summary>
    Private Sub KPText_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Validated
        WaitEnterResponse = False
    End Sub

    Private Sub TextBox1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        TextBox1.Text = TextBox1.Text
    End Sub

End Class
