Public Class KPListDefault
    ' Declare event.
    ' Validate event to indicate the field is ready for validation.
    Public Event Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public LoadListOnly As Boolean = True
    Private ClickFocus As Boolean
    Enum TextListDefLock
        LockFalse
        LockTrue
    End Enum
    ''' <summary>
    ''' LockTrue makes focus paint the box red and never opens the list.
    ''' </summary>
    Public Property TextListDefLocke() As TextListDefLock
        Get
            Return myTextListLocked3
        End Get
        Set(ByVal value As TextListDefLock)
            myTextListLocked3 = value
        End Set
    End Property
    Private myListLoadType As ListLoadType
    Public Property ListLoadType() As ListLoadType
        Get
            Return myListLoadType
        End Get
        Set(ByVal value As ListLoadType)
            myListLoadType = value
        End Set
    End Property

    Private myTextListLocked3 As TextListDefLock
    Public Property TextControl() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Private ListHeight As Integer = 114
    Public Property TextListHeight() As Integer
        Get
            Return ListHeight
        End Get
        Set(ByVal value As Integer)
            ' The next Resize sets the list height back to the control height minus 28, overriding
            ' this.
            ListHeight = value
            ListBox1.Height = value
        End Set
    End Property
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus

        ' Call the local function that raises the event.
        RaiseEvent Text_GotFocus(sender, e)

        If TextListDefLocke = TextListDefLock.LockTrue Then
            Me.TextBox1.BackColor = Color.Red
            Me.TextBox1.SelectionStart = 0
        Else
            Me.TextBox1.ForeColor = Color.Black
            Me.TextBox1.SelectionStart = 0
            Me.TextBox1.BackColor = Color.Silver
            ' The list opens only when the box is empty, and the control is at least 81 high. For
            ' example, a ListHeight of 60 gives 81, while 114 stays 114.
            If Len(Me.TextBox1.Text) = 0 Then
                Me.ListBox1.Visible = True
                If ListHeight < 82 Then
                    Me.Height = 81
                Else
                    Me.Height = ListHeight
                End If
            End If
            ' Taken from the keyboard, the box is typed over, as a Windows text box is.
            Me.TextBox1.SelectAll()
            ' Taken by a click, whose caret would undo that selection (TextBox1_MouseDown selects again).
            ClickFocus = Control.MouseButtons <> MouseButtons.None
        End If
    End Sub

    Private Sub KPListDefault_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
    End Sub

    Private Sub KPListDefault_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Private Sub KPLst_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        TextBox1.Width = Me.Width - 1
        Me.ListBox1.Width = Me.Width - 1
        ' The 28 matches the list's designer top of 28, so a control 114 high gives an 86-high
        ' list. Collapsed to the text box the list keeps its height (under one item high, Mono's
        ' list can not select an item).
        If Me.Height - 28 >= Me.ListBox1.ItemHeight Then Me.ListBox1.Height = Me.Height - 28
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Up and Down step through the open list; Enter copies the highlighted entry before the host sees it.
        If ListBox1.Visible And (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            If e.KeyCode = Keys.Up And ListBox1.SelectedIndex > 0 Then ListBox1.SelectedIndex -= 1
            If e.KeyCode = Keys.Down And ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then ListBox1.SelectedIndex += 1
            e.Handled = True : Exit Sub
        End If
        If e.KeyCode = Keys.Enter And ListBox1.Visible And ListBox1.SelectedIndex >= 0 Then TextBox1.Text = ListBox1.Text
        RaiseEvent Text_KeyDown(sender, e)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            ListBox1.Visible = False : Me.Height = TextBox1.Height + 2
            RaiseEvent Text_Validate(sender, e)
            ' Enter goes on to the next box, unless the host's Text_KeyDown or Text_Validate has moved the cursor on itself.
            If TextBox1.Focused Then SendKeys.Send("{TAB}")
        ElseIf TextListDefLocke = TextListDefLock.LockTrue Then
            e.Handled = True
        ElseIf LoadListOnly And Not Char.IsControl(e.KeyChar) Then
            ' Only list entries can be entered: the typed prefix picks the first matching entry.
            e.Handled = True
            Dim P_Typed As String = Mid(TextBox1.Text, 1, TextBox1.SelectionStart) & e.KeyChar
            Dim I As Integer = ListBox1.FindString(P_Typed)
            If I >= 0 Then
                ListBox1.SelectedIndex = I : TextBox1.Text = ListBox1.Text
                TextBox1.SelectionStart = Len(P_Typed) : TextBox1.SelectionLength = Len(TextBox1.Text) - Len(P_Typed)
            End If
        End If
    End Sub
    ' As KPTextBox: an Alt+letter is the form's command (Mono sends it on as WM_SYSCHAR), never an entry typed.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        ' Emptying the box opens the list again, as on focus.
        If Len(TextBox1.Text) = 0 And TextListDefLocke = TextListDefLock.LockFalse And Not ListBox1.Visible Then
            ListBox1.Visible = True
            If ListHeight < 82 Then Me.Height = 81 Else Me.Height = ListHeight
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ListBox1.Visible = False : Me.Height = TextBox1.Height + 2
        Me.TextBox1.BackColor = Color.White
        RaiseEvent Text_LostFocus(sender, e)
    End Sub

    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDown
        ' As KPListBoxText: no mouse capture is kept for a click whose button came up during the focus handlers.
        If Control.MouseButtons = MouseButtons.None Then TextBox1.Capture = False
        ' The click that gave the focus placed the caret: the box is typed over, as one reached by Enter. A button already
        ' up came up while the box left ran DoEvents (Bill By Bill's Leave), before GotFocus could see the click.
        If ClickFocus Or Control.MouseButtons = MouseButtons.None Then ClickFocus = False : TextBox1.SelectAll()
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent Text_Change(sender, e)
    End Sub

    Private Sub ListBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.LostFocus
        ' Leaving the list always clears CompInfo.EnterKey_NotValid.
        CompInfo.EnterKey_NotValid = False
    End Sub
End Class
