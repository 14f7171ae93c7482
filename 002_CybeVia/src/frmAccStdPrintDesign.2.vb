' Keyboard shortcuts for the print design form: Escape closes it, and while saving is enabled,
' keys save, move between tabs or open the preview.
Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

#Region " Form Shortcut Keys Defined"
    Private Sub frmAccStdPrintDesign_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Escape is checked first so it works even when CmdSave is disabled; every later shortcut,
        ' including Alt+P, is then ignored.
        If Not CmdSave.Enabled Then Exit Sub

        ' F2 saves only while Button2 is visible; otherwise it moves to the next tab, unless the
        ' last tab is already selected.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button2.Visible And CmdSave.Enabled) Then
            CmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If
        If e.Alt = True And e.KeyCode = Keys.P Then
            cmdPreview_Click(sender, e)
        End If


    End Sub

#End Region

End Class
