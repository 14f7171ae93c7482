' Handles the keyboard and display behaviour of a settings form whose pages sit in nested tab
' controls. On its first activation it locks the free-quantity option when GetFreeQtyExistinVch
' reports true. Escape reloads every shared configuration group from C_Config and closes the form,
' so unsaved edits held in those globals are dropped. Save shortcuts call the save button's
' handler, F1 and F2 step back and forward through tabs, and button visibility decides whether an
' inner or the outer tab control moves. Changing the country shows or hides the state field and
' renames its label.
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    Private Sub frmFeatureOption_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' FirstTimeActive makes the lock check run on the first Activated event only; later
        ' activations exit here.
        If FirstTimeActive = True Then
            Exit Sub
        End If

        FirstTimeActive = True

        If GlobalConstant.C_MS.GetFreeQtyExistinVch = True Then
            Me.txtEnableFreeQty.TextLocked = TextLocked.LockTrue
        End If

    End Sub

    Private Sub frmFeatureOption_HandleCreated(sender As Object, e As System.EventArgs) Handles Me.HandleCreated

    End Sub

    Private Sub frmFeatureOption_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Each shared config object is replaced by a fresh load, which throws away changes
            ' made on this form but never saved.
            GlobalConstant.ConfAcctVij = GlobalConstant.C_Config.LoadConfigAccount
            GlobalConstant.ConfDefaultInfoVij = GlobalConstant.C_Config.LoadConfigDefaultInfo
            GlobalConstant.ConfGeneralVij = GlobalConstant.C_Config.LoadConfigGeneral
            GlobalConstant.ConfGSTVij = GlobalConstant.C_Config.LoadConfigGSTInfo
            GlobalConstant.ConfTDSTCSVij = GlobalConstant.C_Config.LoadConfigTDSTCS
            GlobalConstant.ConfInventoryVij = GlobalConstant.C_Config.LoadConfigInventory
            Me.Close()
        End If

        ' While saving is disabled, neither the save shortcuts nor F1/F2 tab navigation respond.
        If cmdSave.Enabled = False Then Exit Sub

        ' Ctrl+S and Alt+S always save, but F2 saves only while Button13 is visible; otherwise F2
        ' falls through to navigation.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Me.Button13.Visible = True And cmdSave.Enabled = True) Then
            cmdSave_Click(CType(sender, System.Object), e)
        ElseIf e.KeyCode = Keys.F2 And Me.TabControl1.SelectedIndex = 1 Then
            If e.KeyCode = Keys.F2 And Me.Button17.Visible = False Then
                TabControl2.SelectTab(TabControl2.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 And Me.Button13.Visible = False Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            End If
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex = 1 Then
            ' Jumping to outer tab 0 here lands on the same tab as stepping back one, because this
            ' branch runs only when the index is 1.
            If e.KeyCode = Keys.F1 And Me.Button3.Visible = False Then
                TabControl2.SelectTab(TabControl2.SelectedIndex - 1)
            ElseIf e.KeyCode = Keys.F1 And Me.Button16.Visible = False Then
                TabControl1.SelectTab(0)
            ElseIf e.KeyCode = Keys.F1 Then
                TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
            End If
        ElseIf e.KeyCode = Keys.F2 And Me.TabControl1.SelectedIndex = 6 Then
            If e.KeyCode = Keys.F2 And Me.Button15.Visible = True Then
                TabControl4.SelectTab(TabControl4.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 And Me.Button20.Visible = True Then
                TabControl4.SelectTab(TabControl4.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 And Me.Button17.Visible = False Then
                TabControl3.SelectTab(TabControl3.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 And Me.Button13.Visible = False Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F2 Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            If Me.Button21.Visible = True And TabControl1.SelectedIndex = 6 Then
                TabControl4.SelectTab(TabControl4.SelectedIndex - 1)
            ElseIf Me.Button22.Visible = True And TabControl1.SelectedIndex = 6 Then
                TabControl4.SelectTab(TabControl4.SelectedIndex - 1)
            Else
                TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
            End If
        End If


    End Sub

    Private Sub txtCountry_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCountry.Text_Change
        'Change txtstate based on country only
        If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Or txtCountry.TextBox1.Text = "" Then
            txtState.Visible = True
            lblState.Enabled = True
        Else
            txtState.Visible = False
            lblState.Enabled = False
        End If
        ' For "U.A.E" the label reads "Emirates"; for India or an empty country it reads "State".
        If txtCountry.TextBox1.Text = "U.A.E" Then
            lblState.Text = "Emirates"
        Else
            lblState.Text = "State"
        End If
    End Sub

End Class
