Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices

Imports VB = Microsoft.VisualBasic
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigInvFormat_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires on every return to this form; later activations keep the user's current
        ' focus.
        If FirstTypeActive = True Then Exit Sub
        FirstTypeActive = True

        txtLineHeader.Focus()
        lblLine.Visible = False
        lblCol.Visible = False
        lblTotalLine.Visible = False

    End Sub

    Private Sub frmConfigVoucher_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then

            ' Escape hides one popup per press, topmost first, and closes the form only when none
            ' is showing.
            If ListDefault.Visible = True Then
                ListDefault.Visible = False
                Me.cmdAlphabetic.Visible = False
                Me.cmdCategorized.Visible = False
            ElseIf ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            ElseIf TreeCategory.Visible = True Then
                TreeCategory.Visible = False
            Else
                Me.Close()
            End If
        End If

        ' Add Print Style
        If e.KeyCode = Keys.F4 Then
            ' The default list and its two sort buttons are hidden together, so only the print
            ' style list is left open.
            If ListDefault.Visible = True Then
                ListDefault.Visible = False
                Me.cmdAlphabetic.Visible = False
                Me.cmdCategorized.Visible = False
            End If
            ListPrintStyle.Visible = True
            ListPrintStyle.Focus()
            ' Needs at least one print style in the list; setting index 0 on an empty ListBox
            ' throws.
            ListPrintStyle.SelectedIndex = 0
        End If

        ' KeyData must equal Alt+F4 exactly, so an extra Shift or Ctrl does not match.
        If e.KeyData = Keys.Alt + Keys.F4 Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            Button5_Click(sender, e)
            e.Handled = True
        End If


        ' Each Alt shortcut acts only while its button is enabled, so keys cannot bypass a
        ' disabled command.
        If e.KeyData = Keys.Alt + Keys.P And cmdPrev.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdPrev_Click(sender, e)
            e.Handled = True
        End If
        If e.KeyData = Keys.Alt + Keys.S And cmdSave.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSave_Click(sender, e)
            e.Handled = True
        End If
        If e.KeyData = Keys.Alt + Keys.A And cmdSavePrev.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSavePrev_Click(sender, e)
            e.Handled = True
        End If
        If e.KeyData = Keys.Alt + Keys.Q And cmdSaveQuit.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSaveQuit_Click(sender, e)
            e.Handled = True
        End If

        ' Every shortcut below needs saving to be allowed; when cmdSave is disabled, tab keys do
        ' nothing either.
        If cmdSave.Enabled = False Then Exit Sub

        ' And binds tighter than Or, so this matches Ctrl+S, Alt+S, or F2 while Button14 is
        ' visible.
        If (e.KeyCode = Keys.S) And e.Control Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button14.Visible = True And cmdSave.Enabled = True) Then
            cmdSaveQuit_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

        End If

        ' Tab index 2 has no direct key. F12 needs at least ten tabs.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            TabControl1.SelectTab(0)
        ElseIf e.KeyCode = Keys.F5 Then
            TabControl1.SelectTab(1)

        ElseIf e.KeyCode = Keys.F6 Then
            TabControl1.SelectTab(3)
        ElseIf e.KeyCode = Keys.F7 Then
            TabControl1.SelectTab(4)
        ElseIf e.KeyCode = Keys.F8 Then
            TabControl1.SelectTab(5)
        ElseIf e.KeyCode = Keys.F9 Then
            TabControl1.SelectTab(6)
        ElseIf e.KeyCode = Keys.F10 Then
            TabControl1.SelectTab(7)
        ElseIf e.KeyCode = Keys.F11 Then
            TabControl1.SelectTab(8)
        ElseIf e.KeyCode = Keys.F12 Then
            TabControl1.SelectTab(9)

        End If
    End Sub

End Class
