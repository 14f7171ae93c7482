' Handles tab focus and keyboard shortcuts for the settings form: choosing a tab focuses that
' page's first field, Escape closes the form, and while saving is enabled Ctrl+S, Alt+S and F2
' save or move forward through tabs, while F1 moves back.
Imports System.Data.SqlClient
Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtDateFld.Focus()
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtPickBarcode.Focus()
        End If
        If TabControl1.SelectedIndex = 2 Then
            txtDisableBillSundry.Focus()
            ' Selected grid cells on the third tab get a white background.
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If
    End Sub

    Private Sub frmConfigAdvancePOS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Once saving is disabled, save and tab navigation keys are ignored.
        If Not cmdSave.Enabled Then
            Exit Sub
        End If

        ' F2 saves at once only while Button3 is visible; otherwise it steps through tabs.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button3.Visible And cmdSave.Enabled) Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' With exactly two tabs, F2 on the second tab saves; with three tabs, F2 on index 2
            ' does nothing.
            If TabControl1.TabCount = 2 Then
                If TabControl1.SelectedIndex < 1 Then
                    TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
                Else
                    cmdSave_Click(sender, e)
                End If
            ElseIf TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            End If

        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

        End If
    End Sub

End Class
