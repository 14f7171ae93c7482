' Handles key presses for the form's lookup controls, letting the user add or modify master
' records without leaving the form. The pressed key and the list type of the active control choose
' among three paths: city, state, and every other list type. Each path checks a permission flag,
' opens a dialog, then reads the resulting name from the global Master_F3 (add) or Master_AltM
' (modify). A non-empty result replaces that control's list with the single new name and copies it
' into the text box. Both globals are cleared afterwards so a later dialog cannot reuse a stale
' value.
Imports VB = Microsoft.VisualBasic

Partial Public Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The index comes from characters 4 and 5 of the active control's name; a control named
    ''' "txt03" gives Mid = "03" and Val = 3, which selects LM(3) and TB(3). A name with no digits
    ''' there gives Val = 0.
    ''' </summary>
    Sub Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F2 is ignored so it never reaches any of the dialog paths below.
        If e.KeyCode = Keys.F2 Then
            Exit Sub
        End If
        ' City lists accept F3 or Alt+C for adding only; they have no modify shortcut.
        If LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType = ListLoadType.City Then
            If (e.KeyCode = System.Windows.Forms.Keys.F3) Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then
                ' Without add permission the key is silently dropped.
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.City_Add Then Exit Sub
                frmF3DefaultMaster.Master_F3New = True
                ' Master_F3 is cleared first so that a value present after the dialog closes can
                ' only have come from this dialog.
                Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 114
                frmF3DefaultMaster.ShowDialog(Me)
                ' Disposing the default instance means the next shortcut gets a fresh dialog
                ' rather than one holding this run's title and codes.
                frmF3DefaultMaster.Dispose()
                ' An empty result means no record was added, and the control is left untouched.
                If Master_F3 = "" Then Exit Sub
                ' The list is reduced to the one new entry and selected, so the control shows it
                ' without a reload.
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                TB(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                ' Both globals are reset, although only Master_F3 was used on this path.
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType = ListLoadType.State Then
            If (e.KeyCode = System.Windows.Forms.Keys.F3) Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.State_Add Then Exit Sub
                frmF3DefaultMaster.Master_F3New = True
                Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 56
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If Master_F3 = "" Then Exit Sub
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                TB(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
            ' Either Alt+M or Ctrl+M opens the state dialog in modify mode.
            If (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = System.Windows.Forms.Keys.M) Then
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify Then Exit Sub
                frmF3DefaultMaster.lblTitle.Text = "State Master - Modify"
                frmF3DefaultMaster.CreateF3MasterCode = 56

                ' The record to modify is found by looking up the control's current text under
                ' master code 56.
                frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text, 56, 0)
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                ' The modified name comes back in Master_AltM, and unlike the add path, only the
                ' LM entry is refreshed here, not TB.
                If Master_AltM = "" Then Exit Sub
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_AltM)
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        Else
            ' Any other list type whose constant exceeds 1100 opens the generic add dialog with
            ' F3, using that constant as the master code; Alt+C is not handled here.
            If MasterString2Constant(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType.ToString) > 1100 And e.KeyCode = System.Windows.Forms.Keys.F3 Then
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then Exit Sub
                frmF3DefaultMaster.Master_F3New = True
                Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Account/Contact  Creation- Add"
                frmF3DefaultMaster.CreateF3MasterCode = MasterString2Constant(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType.ToString)
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()

                If Master_F3 = "" Then Exit Sub
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                TB(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            ElseIf (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = System.Windows.Forms.Keys.M) Then
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account/Contact Creation Master"
                frmAccount.ModMasterCode = C_MS.MasterName2Code(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text, 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                If Master_AltM = "" Then Exit Sub
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_AltM)
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_AltM
                Master_AltM = ""

            End If

        End If
    End Sub


End Class
