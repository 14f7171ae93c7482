' Manages a five-tab form in which each tab holds one invoice format box (txtFormat1 to
' txtFormat5). The count typed into txtNoofFormat is capped at 5 and enables that many tabs. Each
' forward button steps to the next tab until the current tab is the last counted one, then moves
' focus to cmdSave. Each back button jumps to a fixed earlier tab. Every tab change puts focus in
' that tab's format box, and the count is read again with Val on each click, so navigation follows
' the count as it stands now.
Partial Public Class frmConfigInvoice
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub txtNoofFormat_Load(sender As System.Object, e As System.EventArgs) Handles txtNoofFormat.Load

    End Sub

    ''' <summary>
    ''' At most 5 formats; only the tabs of the formats counted can be filled in.
    ''' </summary>
    Private Sub txtNoofFormat_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtNoofFormat.Text_Change
        ' Val reads only the leading number, so blank or non-numeric text counts as 0, and then
        ' every tab is disabled.
        If Val(txtNoofFormat.TextBox1.Text) > 5 Then txtNoofFormat.TextBox1.Text = 5
        Dim Pages() As TabPage = {TabPage1, TabPage2, TabPage3, TabPage4, TabPage5}
        For I As Integer = 0 To 4
            Pages(I).Enabled = I < Val(txtNoofFormat.TextBox1.Text)
        Next
    End Sub

    Private Sub txtNoofFormat_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNoofFormat.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

        End If
    End Sub

    Private Sub tabcontrol_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tabcontrol.SelectedIndexChanged
        ' The tab index maps directly to its format box, so stepping between tabs leaves the
        ' cursor ready for typing.
        If tabcontrol.SelectedIndex = 0 Then
            txtFormat1.Focus()
        End If
        If tabcontrol.SelectedIndex = 1 Then
            txtFormat2.Focus()
        End If
        If tabcontrol.SelectedIndex = 2 Then
            txtFormat3.Focus()
        End If
        If tabcontrol.SelectedIndex = 3 Then
            txtFormat4.Focus()
        End If
        If tabcontrol.SelectedIndex = 4 Then
            txtFormat5.Focus()
        End If

    End Sub

    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click
        ' The current position is compared with the count. With a count of 2, on tab 0 the sum 0+1
        ' is not 2, so tab 1 is selected; on tab 1 the sum 1+1 equals 2, so focus moves to Save.
        If tabcontrol.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            cmdSave.Focus()
        Else
            Me.tabcontrol.SelectTab(tabcontrol.SelectedIndex + 1)
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Uses the same rule as cmdNext, counted from whichever tab is selected at the moment of
        ' the click.
        If tabcontrol.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            cmdSave.Focus()
        Else
            Me.tabcontrol.SelectTab(tabcontrol.SelectedIndex + 1)
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If tabcontrol.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            cmdSave.Focus()
        Else
            Me.tabcontrol.SelectTab(tabcontrol.SelectedIndex + 1)
        End If
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        If tabcontrol.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            cmdSave.Focus()
        Else
            Me.tabcontrol.SelectTab(tabcontrol.SelectedIndex + 1)
        End If
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' The fifth tab is always the last one, so this button moves straight to Save with no
        ' count check.
        cmdSave.Focus()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        ' The back buttons select fixed tabs. Button9 selects index 3, and through Button6 each
        ' one goes one tab lower, with Button6 selecting index 0.
        Me.tabcontrol.SelectTab(3)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Me.tabcontrol.SelectTab(2)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Me.tabcontrol.SelectTab(1)
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Me.tabcontrol.SelectTab(0)
    End Sub
End Class
