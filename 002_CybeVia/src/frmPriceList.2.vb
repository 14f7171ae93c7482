' Sends keyboard shortcuts on the price-list form to the save and navigation handlers of the
' selected tab, which is found by its Name string. Ctrl+S or Alt+S saves the tab, F2 saves and
' then moves on, and Escape closes the form.
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keys typed in child controls reach this handler only when the form's KeyPreview is True.
    ''' </summary>
    Private Sub frmPriceList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' There is no Exit Sub here, but none of the later checks match Escape.
            Me.Close()


        End If
        ' And binds tighter than Or, so this reads (S with Ctrl) or (S with Alt), and Ctrl+Alt+S
        ' also matches.
        If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Then
            If TabControl1.SelectedTab.Name = "ItemWise" Then
                Call cmdSaveTab1_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "SerialNoWise" Then
                Call cmdSaveTab2_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "BatchWise" Then
                Call cmdSaveTab3_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "ParameterWise" Then
                Call cmdSaveTab4_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "MRPWise" Then
                Call cmdSaveTab5_Click(sender, e)
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.F2 Then
            If TabControl1.SelectedTab.Name = "ItemWise" Then
                Call cmdSaveTab1_Click(sender, e)
                Call cmdNext_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "SerialNoWise" Then
                Call cmdSaveTab2_Click(sender, e)
                Call cmdNext_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "BatchWise" Then
                Call cmdSaveTab3_Click(sender, e)
                Call cmdNext_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "ParameterWise" Then
                Call cmdSaveTab4_Click(sender, e)
                Call cmdNext_Click(sender, e)
                Exit Sub
            ElseIf TabControl1.SelectedTab.Name = "MRPWise" Then
                Call cmdSaveTab5_Click(sender, e)
                ' The MRPWise tab moves on through Button8_Click, not cmdNext_Click.
                Call Button8_Click(sender, e)
                Exit Sub
            Else
            End If

        Else
        End If

    End Sub


End Class
