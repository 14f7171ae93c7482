''' <summary>
''' Implements a borderless, draggable calculator form that hands its result back through
''' tmpCalulaterValue and CompInfo.YesNoClick. Pressing equals twice in a row returns the displayed
''' number with YesNoClick 1, while Escape or the close label return 0 with YesNoClick 0. Digits
''' from buttons or keys pass through HandleTheNumbers into lblDisplay. Operators pass through
''' Operations, which folds the display into the running total dNumber1 by way of CalculateTotals
''' and stores the next operation in sOperator. The flags bDone, bOperatorClicked, bQDone and
''' OprationPlusMinus carry state between clicks, and lblTypeString holds a typed tape of the
''' expression.
''' </summary>
Public Class frmCalculator

    ''' <summary>
    ''' drag, mousex and mousey let TopGrpBox act as a title bar: the offsets are the cursor's
    ''' distance from the form's top-left corner when the button went down.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Counts equals presses; together with bQDone it decides whether equals computes or closes the
    ''' form.
    ''' </summary>
    Dim enterCount As Integer

    ''' <summary>
    ''' dNumber1 is the running total and left operand, and dNumber2 is the operand read from the
    ''' display when an operation is applied.
    ''' </summary>
    Dim dNumber1 As Double
    Dim dNumber2 As Double
    Dim dTempNumber As Double
    Dim dMemory As Double

    ''' <summary>
    ''' bOperatorClicked makes the next digit or point start a fresh operand, and bDone is set by a
    ''' digit so that an operator only applies after a number was entered.
    ''' </summary>
    Dim bOperatorClicked As Boolean
    Dim bSqrRootClicked As Boolean
    Dim bReciprocalClicked As Boolean
    Dim bDone As Boolean
    ''' <summary>
    ''' True once equals has produced a result, so a second equals closes the form instead of
    ''' computing again.
    ''' </summary>
    Dim bQDone As Boolean
    ''' <summary>
    ''' sOperator holds the pending operation's name ("Add", "Minus", "Times", "Divide", "Percent"),
    ''' while sOpSent holds the symbol last pressed.
    ''' </summary>
    Dim sOperator As String
    Dim sOpSent As String
    Dim sNumSent As String
    ''' <summary>
    ''' True right after an operator, so a second operator in a row replaces the first instead of
    ''' adding to it.
    ''' </summary>
    Dim OprationPlusMinus As Boolean

    Private Sub frmCalculator_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape cancels the form with a zero value whatever the display shows.
        If e.KeyCode = Keys.Escape And Val(lblDisplay.Text) = 0 Then
            CompInfo.YesNoClick = 0
            tmpCalulaterValue = 0
            Me.Close()
        End If
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            tmpCalulaterValue = 0
            Me.Close()
        End If
    End Sub
    Private Sub frmCalculator_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblTitleSeries.Parent = TopGrpBox
        lblTitleSeries.Top = 0
        lblClose.Top = 3
        ' Keeps the close label 20 pixels in from the right edge of the title group.
        lblClose.Left = TopGrpBox.Width - 20
    End Sub
    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        tmpCalulaterValue = 0
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub
    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseDown
        drag = True
        ' Example: form Left 100 and cursor X 130 give mousex 30; when the cursor moves to 180,
        ' MouseMove puts Left at 150.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btn0.Click, btn1.Click, btn2.Click, _
        btn3.Click, btn4.Click, btn5.Click, _
        btn6.Click, btn7.Click, btn8.Click, _
        btn9.Click
        ' All ten digit buttons share this handler, and the button caption is the digit itself.
        sNumSent = sender.text
        bDone = True
        Call HandleTheNumbers(sNumSent)
        OprationPlusMinus = False
        lblTypeString.Text &= sender.text
    End Sub
    Private Sub HandleTheNumbers(ByVal myNum As String)
        Try
            ' Clearing bQDone after new input makes the next equals compute instead of closing.
            bQDone = False
            If bOperatorClicked Then
                lblDisplay.Text = ("")
            End If

            ' A lone "0" is replaced rather than kept, so pressing 5 on "0" shows "5" and not
            ' "05".
            If lblDisplay.Text = "0" Then
                lblDisplay.Text = ""
            End If

            lblDisplay.Text &= myNum
            bOperatorClicked = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculator Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub Operations()
        OprationPlusMinus = True
        Try
            bQDone = False
            If bDone Then
                bDone = False
                ' Runs only when a digit was typed since the last operator, which is why pressing
                ' + twice does not apply the addition twice.
                If Not (lblDisplay.Text.Length = 0) Then
                    If sOperator = "" Then
                        dNumber1 = CDbl(lblDisplay.Text)
                    ElseIf sOpSent = "%" Then
                        ' With a pending operator, percent takes a percentage of the first operand
                        ' as the keyboard does: 200 + 15 % shows 30.
                        dNumber2 = CDbl(lblDisplay.Text)
                        lblDisplay.Text = dNumber1 * dNumber2 / 100
                        lblRecord.Text = dNumber2 & "% of " & dNumber1 & " is"
                        ' It stays the operand of a next operator: 200 + 15 % + shows 230.
                        bDone = True
                    Else
                        ' Applies the pending operator, so 12 + 3 + shows the running total 15
                        ' before the next operand.
                        CalculateTotals()
                    End If
                    ' The next digit will clear the display and begin the second operand.
                    bOperatorClicked = True
                    Select Case sOpSent
                        Case "+"
                            sOperator = "Add"
                        Case "-"
                            sOperator = "Minus"

                        Case "*"
                            sOperator = "Times"

                        Case "/"
                            sOperator = "Divide"
                        Case "%"
                            ' With no pending operator, percent is computed at once instead of
                            ' waiting for another operand.
                            If sOperator = "" Then
                                sOperator = "Percent"

                                CalculateTotals()
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculator Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' The display is always the right operand and the result replaces both dNumber1 and the
    ''' display.
    ''' </summary>
    Private Sub CalculateTotals()
        Try
            dNumber2 = CDbl(lblDisplay.Text)
            Select Case sOperator
                Case "Add"
                    dNumber1 = dNumber1 + dNumber2
                Case "Minus"
                    dNumber1 = dNumber1 - dNumber2
                Case "Divide"
                    ' Double division by zero raises no exception; the result is infinity or NaN
                    ' and is displayed as such.
                    dNumber1 = dNumber1 / dNumber2
                Case "Times"
                    dNumber1 = dNumber1 * dNumber2
                Case "Percent"
                    dNumber1 = (dNumber1 * dNumber2) / 100
                ' With no pending operator the display simply becomes the new dNumber1.
                Case Else
                    dNumber1 = dNumber2
            End Select
            lblDisplay.Text = dNumber1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculator Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub btnEquals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquals.Click
        Try
            ' Example: 12 + 3 = shows 15, and pressing = again returns 15 to the caller and
            ' closes.
            If bQDone = True And enterCount > 0 Then
                enterCount += 1
                tmpCalulaterValue = CDbl(lblDisplay.Text)
                CompInfo.YesNoClick = 1
                Me.Close()
            Else
                enterCount = 1
            End If
            If bQDone Then
                Exit Sub
            End If
            bQDone = True
            Select Case sender.text
                Case "="
                    ' Nothing is computed on an empty display. With 12 + 3 the display
                    ' becomes 15.
                    If lblDisplay.Text.Length > 0 Then
                        CalculateTotals()
                    End If
                ' Runs only when the clicked button's caption is "%".
                Case "%"
                    dNumber2 = CDbl(lblDisplay.Text)
                    lblDisplay.Text = dNumber1 * dNumber2 / 100
                    lblRecord.Text = dNumber2 & "% of " & dNumber1 & " is"
            End Select
            ' Clearing the pending operator lets a result be chained: after 15, + 2 = shows 17,
            ' because Operations loads 15 as the first operand.
            sOperator = String.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculator Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the operands, the pending operator and the flags, but leaves bDone, enterCount and
    ''' the tape as they are.
    ''' </summary>
    Private Sub ClearAll()
        lblDisplay.Text = "0"
        lblRecord.Text = ""
        dNumber1 = 0
        dNumber2 = 0
        dTempNumber = 0
        sOperator = ""
        bOperatorClicked = False
        bSqrRootClicked = False
        bReciprocalClicked = False
        bQDone = False
    End Sub
    Private Sub btnReciprocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A second reciprocal press clears the calculator; bReciprocalClicked is only reset by
            ' ClearAll.
            If bReciprocalClicked Then
                Call ClearAll()
            Else
                dNumber1 = CDbl(lblDisplay.Text)
                ' Example: 4 becomes 0.25; zero gives infinity instead of an error.
                lblDisplay.Text = 1 / dNumber1
                lblRecord.Text = "Reciprocal of " & dNumber1
                bReciprocalClicked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculator Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub frmCalculator_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim aKey As Char
        aKey = e.KeyChar

        Select Case aKey
            ' Digit keys take the same route as the digit buttons.
            Case Convert.ToChar(48) To Convert.ToChar(57)
                aKey = e.KeyChar()
                bDone = True
                Call HandleTheNumbers(aKey)
                OprationPlusMinus = False
                lblTypeString.Text &= aKey
            Case Convert.ToChar(8)
                Call BackSpace()
            Case Convert.ToChar(13)
                sOperator = "Equals"

            Case Convert.ToChar(46)
                Call PointMe()

            Case Convert.ToChar(43) '  +
                sOpSent = "+"
                Call Operations()
                lblTypeString.Text &= "" & sOpSent

            Case Convert.ToChar(45) ' -
                sOpSent = "-"
                Call Operations()
                lblTypeString.Text &= "" & sOpSent

            Case Convert.ToChar(42) ' *
                sOpSent = "*"
                Call Operations()
                lblTypeString.Text &= "" & sOpSent

            Case Convert.ToChar(47) ' /
                sOpSent = "/"
                Call Operations()
                lblTypeString.Text &= "" & sOpSent

            ' Unlike the % button, the % key skips Operations and keeps the pending operator, so
            ' 200 + 15 % shows 30 and a following = shows 230.
            Case Convert.ToChar(37) ' %
                If Not (lblDisplay.Text.Length = 0) Then
                    dNumber2 = CDbl(lblDisplay.Text)
                    lblDisplay.Text = dNumber1 * dNumber2 / 100
                    lblRecord.Text = dNumber2 & "% of " & dNumber1 & " is"
                End If
        End Select
        btnEquals.Focus()
    End Sub
    Private Sub PointMe()
        If bOperatorClicked Then
            ' After an operator, a point starts the new operand as "0.".
            lblDisplay.Text = "" : lblDisplay.Text = "0." : bOperatorClicked = False
        End If
        If lblDisplay.Text = "0" Then
            If InStr(lblDisplay.Text, ".") Then Exit Sub
            lblDisplay.Text = "0."
        End If
        ' InStr returns the position of the point, and any nonzero position counts as True, so
        ' "12" becomes "12." while "12.5" is left unchanged.
        If InStr(lblDisplay.Text, ".") Then  ' Already Found One
        Else
            lblDisplay.Text &= "."
        End If
    End Sub
    ''' <summary>
    ''' Undoes the operator just typed: "12+" on the tape becomes "12" before btnPlus_Click appends
    ''' the new symbol.
    ''' </summary>
    Private Sub BackSpaceOperation()
        On Error GoTo BErr
        Dim ilen As Integer
        ilen = Len(lblTypeString.Text)
        If ilen > 1 Then
            ilen -= 1
            lblTypeString.Text = Mid(lblTypeString.Text, 1, ilen)
        Else
            'Last Number
            If Len(lblTypeString.Text) = 1 Then
                lblTypeString.Text = ""
            End If
        End If
        ' sOpSent already holds the replacing symbol. Operations then does nothing because bDone
        ' is False, so the pending operator is switched here: 12 + followed by * leaves "Times"
        ' pending.
        Select Case sOpSent
            Case "+"
                sOperator = "Add"
            Case "-"
                sOperator = "Minus"

            Case "*"
                sOperator = "Times"

            Case "/"
                sOperator = "Divide"

        End Select

        Exit Sub
BErr:
    End Sub
    Private Sub BackSpace()
        ' Backspace Digit
        On Error GoTo BErr
        Dim ilen As Integer

        ' Drops the last display character, so "125" becomes "12".
        ilen = Len(lblDisplay.Text)
        If Len(ilen) > 1 Then
            ilen -= 1
            lblDisplay.Text = Mid(lblDisplay.Text, 1, ilen)
        Else
            'Last Number
            If Len(lblDisplay.Text) = 1 Then
                lblDisplay.Text = "0"
            End If
        End If
        ' An emptied display goes back to "0", and clearing bQDone lets equals compute again.
        If lblDisplay.Text = "" Then
            lblDisplay.Text = "0"
            lblRecord.Text = ""
            bQDone = False
        End If

        ' The tape is replaced by the display, so earlier operands disappear from it.
        lblTypeString.Text = lblDisplay.Text
        Exit Sub
BErr:
        ' Any error during the edit leaves a zero display and tape.
        lblDisplay.Text = 0
        lblTypeString.Text = lblDisplay.Text
    End Sub
    Private Sub txtFocus_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

    End Sub
    Private Sub btnEquals_Click_1(sender As Object, e As System.EventArgs) Handles btnEquals.Click

    End Sub
    Private Sub btnPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPercent.Click, btnMinus.Click, btnTimes.Click, btnDivide.Click, btnPlus.Click
        sOpSent = sender.text
        ' Two operators in a row: the earlier one is removed from the tape and its pending
        ' operation is replaced.
        If OprationPlusMinus Then BackSpaceOperation()
        Call Operations()
        lblTypeString.Text &= sender.text

    End Sub
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        ' Leaves an empty display rather than "0"; equals and operators both skip an empty display
        ' until a digit is typed.
        lblTypeString.Text = ""
        lblDisplay.Text = ""
        dNumber1 = 0
        dNumber2 = 0
        sOperator = ""
    End Sub
    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        BackSpace()
    End Sub
    Private Sub lblTypeString_Click(sender As Object, e As System.EventArgs) Handles lblTypeString.Click

    End Sub
End Class
