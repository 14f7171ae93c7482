' Drives five matching parameter rows on the parameter form, each made of an entry-type box, a
' predefine box, an RBP control, a name box and a max-char box. A change of entry type shows the
' predefine box only for "Predefined", and shows RBP only while txtEnableHSN reads "Y". Name boxes
' warn through the shared frmMsgOk dialog when left blank. Predefine boxes open
' frmParameterPreDefine to pick (F3 or Alt+C) or modify (Alt+M or Ctrl+M) a value, and read the
' result back through the shared strings Master_F3 and Master_AltM, which are cleared after each
' use. Max-char boxes are capped at 40 when Enter is pressed.
Imports GALRAZO
Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only once firstActive is True, so text set while the form is still filling its controls
    ''' does not toggle visibility. For "Predefined" the predefine box is shown and RBP1 follows
    ''' txtEnableHSN: "Y" shows it and "N" hides it. Any other HSN text leaves RBP1 as it was. Any
    ''' entry type other than the exact, case-sensitive "Predefined" hides both controls.
    ''' </summary>
    Private Sub txtEntryType1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryType1.Text_Change
        If firstActive = False Then Exit Sub
        If txtEntryType1.TextBox1.Text = "Predefined" Then
            txtPredefine1.Visible = True
            If txtEnableHSN.TextBox1.Text = "N" Then
                RBP1.Visible = False
            End If
            If txtEnableHSN.TextBox1.Text = "Y" Then
                RBP1.Visible = True
            End If
        Else
            txtPredefine1.Visible = False
            RBP1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as row 1, applied to txtPredefine2 and RBP2.
    ''' </summary>
    Private Sub txtEntryType2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryType2.Text_Change
        If firstActive = False Then Exit Sub
        If txtEntryType2.TextBox1.Text = "Predefined" Then
            txtPredefine2.Visible = True
            If txtEnableHSN.TextBox1.Text = "N" Then
                RBP2.Visible = False
            End If
            If txtEnableHSN.TextBox1.Text = "Y" Then
                RBP2.Visible = True
            End If
        Else
            txtPredefine2.Visible = False
            RBP2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as row 1, applied to txtPredefine3 and RBP3.
    ''' </summary>
    Private Sub txtEntryType3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryType3.Text_Change
        If firstActive = False Then Exit Sub
        If txtEntryType3.TextBox1.Text = "Predefined" Then
            txtPredefine3.Visible = True
            If txtEnableHSN.TextBox1.Text = "N" Then
                RBP3.Visible = False
            End If
            If txtEnableHSN.TextBox1.Text = "Y" Then
                RBP3.Visible = True
            End If
        Else
            txtPredefine3.Visible = False
            RBP3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as row 1, applied to txtPredefine4 and RBP4.
    ''' </summary>
    Private Sub txtEntryType4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryType4.Text_Change
        If firstActive = False Then Exit Sub
        If txtEntryType4.TextBox1.Text = "Predefined" Then
            txtPredefine4.Visible = True
            If txtEnableHSN.TextBox1.Text = "N" Then
                RBP4.Visible = False
            End If
            If txtEnableHSN.TextBox1.Text = "Y" Then
                RBP4.Visible = True
            End If
        Else
            txtPredefine4.Visible = False
            RBP4.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as row 1, applied to txtPredefine5 and RBP5.
    ''' </summary>
    Private Sub txtEntryType5_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryType5.Text_Change
        If firstActive = False Then Exit Sub
        If txtEntryType5.TextBox1.Text = "Predefined" Then
            txtPredefine5.Visible = True
            If txtEnableHSN.TextBox1.Text = "N" Then
                RBP5.Visible = False
            End If
            If txtEnableHSN.TextBox1.Text = "Y" Then
                RBP5.Visible = True
            End If
        Else
            txtPredefine5.Visible = False
            RBP5.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Fires after txtParameter1 has validated, and checks only while both bValidateTextBox and
    ''' refreshTest are True. A name made only of spaces trims to length 0 and counts as blank.
    ''' </summary>
    Private Sub KpTextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParameter1.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtParameter1.TextBox1.Text)) = 0 And refreshTest = True Then
            ' YesNoClick is reset before the message so no earlier answer is left in it.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            ' The default instance is disposed after showing, so the next reference to frmMsgOk
            ' starts from a fresh form with no leftover image or text.
            frmMsgOk.Dispose()
            ' Focus goes back to the blank name box. This does not cancel the focus change that
            ' has already happened.
            txtParameter1.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same blank-name check as row 1, for txtParameter2.
    ''' </summary>
    Private Sub KpTextBox2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParameter2.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtParameter2.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter2.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same blank-name check as row 1, for txtParameter3.
    ''' </summary>
    Private Sub KpTextBox3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParameter3.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtParameter3.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter3.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same blank-name check as row 1, for txtParameter4.
    ''' </summary>
    Private Sub KpTextBox4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParameter4.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtParameter4.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter4.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same blank-name check as row 1, for txtParameter5.
    ''' </summary>
    Private Sub KpTextBox5_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParameter5.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtParameter5.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter5.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Clicking Label4 closes the form.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Raises the predefine box in z-order when it gains focus, so its list draws above overlapping
    ''' sibling controls.
    ''' </summary>
    Private Sub txtPredefine1_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPredefine1.Text_GotFocus
        txtPredefine1.BringToFront()
    End Sub

    ''' <summary>
    ''' Pick and modify both go through frmParameterPreDefine. The result comes back only through
    ''' the shared strings, not through a return value.
    ''' </summary>
    Private Sub txtPredefine1_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Group code -1 and serial 1 tie the lookup to this row.
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 1
            ' Val reads the leading number of the row's max-char text, so "12abc" gives 12 and a
            ' blank box gives 0.
            frmParameterPreDefine.ParaMaxWidthChr = Val(txtMaxChar1.TextBox1.Text)
            frmParameterPreDefine.EnableHSN = RBP1.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means nothing was chosen, and the box keeps its old value.
            If Master_F3 = "" Then Exit Sub
            txtPredefine1.ListBox1.Text = Master_F3
            txtPredefine1.TextBox1.Text = Master_F3
            ' Both strings are cleared so a stale choice cannot be picked up by the next row's
            ' lookup.
            Master_F3 = "" : Master_AltM = ""
        End If
        ' Modify mode first turns the box's current text into a code through
        ' C_MS.MasterParaName2Code, called with row number 1, 0 and -1. That code is then passed
        ' in as ParaMasterCode.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 1
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine1.TextBox1.Text, 1, 0, -1)
            frmParameterPreDefine.EnableHSN = RBP1.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            ' On a returned value the list is reduced to that single item and selected, so list
            ' and text agree.
            txtPredefine1.ListBox1.Items.Clear()
            txtPredefine1.ListBox1.Items.Add(Master_AltM) : txtPredefine1.ListBox1.SelectedIndex = 0
            txtPredefine1.TextBox1.Text = Master_AltM
            ' Both strings are cleared, as in the pick branch.
            Master_AltM = "" : Master_F3 = ""
        End If
    End Sub

    ''' <summary>
    ''' Same z-order raise as row 1, for txtPredefine2.
    ''' </summary>
    Private Sub txtPredefine2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPredefine2.Text_GotFocus
        txtPredefine2.BringToFront()
    End Sub

    ''' <summary>
    ''' Same pick and modify flow as row 1, with serial 2 and row 2's max-char box and RBP2.
    ''' </summary>
    Private Sub txtPredefine2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ParaMaxWidthChr = Val(txtMaxChar2.TextBox1.Text)
            frmParameterPreDefine.EnableHSN = RBP2.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPredefine2.ListBox1.Text = Master_F3
            txtPredefine2.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 2
            ' Row number 2 is passed both as ParameterSrno and as the second argument of the
            ' name-to-code lookup.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine2.TextBox1.Text, 2, 0, -1)
            frmParameterPreDefine.EnableHSN = RBP2.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPredefine2.ListBox1.Items.Clear()
            txtPredefine2.ListBox1.Items.Add(Master_AltM) : txtPredefine2.ListBox1.SelectedIndex = 0
            txtPredefine2.TextBox1.Text = Master_AltM
            Master_AltM = "" : Master_F3 = ""
        End If
    End Sub

    ''' <summary>
    ''' Same z-order raise as row 1, for txtPredefine3.
    ''' </summary>
    Private Sub txtPredefine3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPredefine3.Text_GotFocus
        txtPredefine3.BringToFront()
    End Sub

    ''' <summary>
    ''' Same pick and modify flow as row 1, with serial 3 and row 3's controls.
    ''' </summary>
    Private Sub txtPredefine3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ParaMaxWidthChr = Val(txtMaxChar3.TextBox1.Text)
            frmParameterPreDefine.EnableHSN = RBP3.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPredefine3.ListBox1.Text = Master_F3
            txtPredefine3.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 3
            ' Row number 3 is passed both as ParameterSrno and to the name-to-code lookup.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine3.TextBox1.Text, 3, 0, -1)
            frmParameterPreDefine.EnableHSN = RBP3.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPredefine3.ListBox1.Items.Clear()
            txtPredefine3.ListBox1.Items.Add(Master_AltM) : txtPredefine3.ListBox1.SelectedIndex = 0
            txtPredefine3.TextBox1.Text = Master_AltM
            Master_AltM = "" : Master_F3 = ""
        End If
    End Sub

    ''' <summary>
    ''' Same z-order raise as row 1, for txtPredefine4.
    ''' </summary>
    Private Sub txtPredefine4_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPredefine4.Text_GotFocus
        txtPredefine4.BringToFront()
    End Sub

    ''' <summary>
    ''' Same pick and modify flow as row 1, with serial 4 and row 4's controls.
    ''' </summary>
    Private Sub txtPredefine4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ParaMaxWidthChr = Val(txtMaxChar4.TextBox1.Text)
            frmParameterPreDefine.EnableHSN = RBP4.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPredefine4.ListBox1.Text = Master_F3
            txtPredefine4.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 4
            ' Row number 4 is passed both as ParameterSrno and to the name-to-code lookup.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine4.TextBox1.Text, 4, 0, -1)
            frmParameterPreDefine.EnableHSN = RBP4.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPredefine4.ListBox1.Items.Clear()
            txtPredefine4.ListBox1.Items.Add(Master_AltM) : txtPredefine4.ListBox1.SelectedIndex = 0
            txtPredefine4.TextBox1.Text = Master_AltM
            Master_AltM = "" : Master_F3 = ""
        End If
    End Sub

    ''' <summary>
    ''' Same z-order raise as row 1, for txtPredefine5.
    ''' </summary>
    Private Sub txtPredefine5_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPredefine5.Text_GotFocus
        txtPredefine5.BringToFront()
    End Sub

    ''' <summary>
    ''' Same pick and modify flow as row 1, with serial 5 and row 5's controls.
    ''' </summary>
    Private Sub txtPredefine5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ParaMaxWidthChr = Val(txtMaxChar5.TextBox1.Text)
            frmParameterPreDefine.EnableHSN = RBP5.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPredefine5.ListBox1.Text = Master_F3
            txtPredefine5.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = -1 : frmParameterPreDefine.ParameterSrno = 5
            ' Row number 5 is passed both as ParameterSrno and to the name-to-code lookup.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine5.TextBox1.Text, 5, 0, -1)
            frmParameterPreDefine.EnableHSN = RBP5.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPredefine5.ListBox1.Items.Clear()
            txtPredefine5.ListBox1.Items.Add(Master_AltM) : txtPredefine5.ListBox1.SelectedIndex = 0
            txtPredefine5.TextBox1.Text = Master_AltM
            Master_AltM = "" : Master_F3 = ""
        End If
    End Sub

    ''' <summary>
    ''' The cap applies only when Enter is pressed. A value typed and left by Tab or mouse keeps
    ''' what was typed. For example, "55" becomes "40", "40" is rewritten as "40", "39" stays, and
    ''' non-numeric text reads as 0 and stays. The capped text is what Val later passes as
    ''' ParaMaxWidthChr.
    ''' </summary>
    Private Sub txtMaxChar1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxChar1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtMaxChar1.TextBox1.Text) >= 40 Then txtMaxChar1.TextBox1.Text = "40"
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only cap of 40 as row 1, for txtMaxChar2.
    ''' </summary>
    Private Sub txtMaxChar2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxChar2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtMaxChar2.TextBox1.Text) >= 40 Then txtMaxChar2.TextBox1.Text = "40"
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only cap of 40 as row 1, for txtMaxChar3.
    ''' </summary>
    Private Sub txtMaxChar3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxChar3.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtMaxChar3.TextBox1.Text) >= 40 Then txtMaxChar3.TextBox1.Text = "40"
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only cap of 40 as row 1, for txtMaxChar4.
    ''' </summary>
    Private Sub txtMaxChar4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxChar4.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtMaxChar4.TextBox1.Text) >= 40 Then txtMaxChar4.TextBox1.Text = "40"
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only cap of 40 as row 1, for txtMaxChar5.
    ''' </summary>
    Private Sub txtMaxChar5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxChar5.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtMaxChar5.TextBox1.Text) >= 40 Then txtMaxChar5.TextBox1.Text = "40"
        End If
    End Sub

    ''' <summary>
    ''' Has an empty body, so loading txtMaxChar1 changes nothing, and the cap of 40 comes only from
    ''' the Enter handler.
    ''' </summary>
    Private Sub txtMaxChar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxChar1.Load

    End Sub

    ''' <summary>
    ''' Has an empty body, so loading txtEnableHSN changes nothing. The RBP controls react to its
    ''' text only through the entry-type handlers.
    ''' </summary>
    Private Sub txtEnableHSN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableHSN.Load

    End Sub
End Class
