''' <summary>
''' Wraps TextBox1 as a barcode entry field and re-raises its key, change and focus events to the
''' host. Arrow keys move focus to the previous or next control via SendKeys. Typing with the caret
''' at the start clears the box, so each new scan replaces the old value. Enter raises
''' Text_Validate.
''' </summary>
Public Class KPTextBarcode

    Public Event Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Text_Validate(ByVal sender As Object)
    Public Event Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

 
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        If (e.Control Or e.Control) And e.KeyCode = Keys.C Then
            ' Ctrl+C copies only the selected text, and any clipboard failure is ignored.
            Try
                Clipboard.SetData(DataFormats.Text, TextBox1.SelectedText)
            Catch ex As Exception

            End Try

        End If

        ' Up and Down always move focus. Left moves focus only when the caret is at position 0,
        ' and Right only when it is at the end of the text. Otherwise the key moves the caret as
        ' usual and is passed to Text_KeyDown. Keys that move focus are never forwarded.
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{TAB}")
            ' The caret is reset to 0 so that the next typed key, through KeyPress, clears the old
            ' value when focus comes back.
            TextBox1.SelectionStart = 0
        ElseIf e.KeyCode = Keys.Left And TextBox1.SelectionStart = 0 Then
            SendKeys.Send("+{TAB}")
            TextBox1.SelectionStart = 0
        ElseIf e.KeyCode = Keys.Right And Len(TextBox1.Text) = TextBox1.SelectionStart Then
            SendKeys.Send("{TAB}")
            TextBox1.SelectionStart = 0
        ElseIf e.KeyCode = Keys.Down Then

            SendKeys.Send("{TAB}")
            TextBox1.SelectionStart = 0
        Else
            RaiseEvent Text_KeyDown(sender, e)
        End If

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
            Exit Sub
        ElseIf TextBox1.SelectionStart = 0 Then
            If Asc(e.KeyChar) = Keys.Escape Then
                Exit Sub
            Else
                ' The key itself is not marked handled, so it is still inserted into the emptied
                ' box.
                TextBox1.Text = ""
                TextBox1.Clear()
            End If


        End If
        ' Enter ends a scan and hands the value to the host, after Text_KeyDown, as in KPTextBox.
        If e.KeyChar = ChrW(13) Then RaiseEvent Text_Validate(sender)

    End Sub


    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        refreshTest = True
        ' Resets the back colour to white whenever focus leaves.
        TextBox1.BackColor = Color.White
        RaiseEvent Text_LostFocus(sender, e)
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent Text_Change(sender, e)
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        RaiseEvent Text_GotFocus(sender, e)

    End Sub
    Private Sub KPTextBarcode_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Text_GotFocus
        ' Handles this control's own Text_GotFocus event, so it runs each time TextBox1 gains
        ' focus.
        TextBox1.Width = Me.Width - 1

    End Sub


End Class
