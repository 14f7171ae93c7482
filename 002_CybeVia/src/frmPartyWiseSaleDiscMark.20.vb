' Five predefined-parameter controls on this form each get a key handler that opens the shared
' parameter dialog to pick or modify a value, then copies the result back into that control. Each
' handler gives the dialog the control's group code and a fixed serial number from 1 to 5. It
' shows the dialog modally, disposes it, then reads a shared result string: Master_F3 after a
' pick, Master_AltM after a modify. An empty result leaves the control unchanged, and a non-empty
' one is cleared after use so a later dialog cannot reapply it.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' Handles serial 1. F3 or Alt+C opens the dialog to pick a value; Alt+M or Ctrl+M opens it to
    ''' modify the value now shown. Both branches cannot run on one keystroke, because the key code
    ''' cannot be F3 or C and M at once.
    ''' </summary>
    Private Sub txtPara6Predine1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara6Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' The dialog is set up again on every key press, because it is disposed after each use
            ' and the next access to the default form instance creates a new one.
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine1.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 1
            frmParameterPreDefine.ShowDialog()
            ' The dialog's properties are all set before this call, since it runs modally and this
            ' handler waits until it closes.
            frmParameterPreDefine.Dispose()
            ' An empty result means nothing was picked, so the control keeps its current text and
            ' the modify branch is skipped too.
            If Master_F3 = "" Then Exit Sub
            ' Setting the list's Text selects the matching entry, and the text box shows the same
            ' value, so both parts of the control agree.
            txtPara6Predine1.ListBox1.Text = Master_F3
            txtPara6Predine1.TextBox1.Text = Master_F3
            ' Clearing the shared result stops a later handler, on any of the five controls, from
            ' reading a stale pick.
            Master_F3 = ""
        End If
        ' Comparison binds tighter than And, so each half reads as a modifier flag and a test that
        ' the key is M.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine1.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 1
            ' The code of the value being modified is looked up from the visible text, the same
            ' serial number and the group code, so the dialog opens on that existing entry.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara6Predine1.TextBox1.Text, 1, 0, txtPara6Predine1.ListParameterGrpCode_CodeAllocate)
            ' Passing Me makes this form the owner of the dialog, unlike the pick branch, which
            ' shows it without an owner.
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            ' No modified name came back, so the list is left as it was.
            If Master_AltM = "" Then Exit Sub
            ' After a modify, the list holds only the returned name at index 0, and any earlier
            ' entries are dropped.
            txtPara6Predine1.ListBox1.Items.Clear()
            txtPara6Predine1.ListBox1.Items.Add(Master_AltM)
            txtPara6Predine1.ListBox1.SelectedIndex = 0
            txtPara6Predine1.TextBox1.Text = Master_AltM
            ' Reset for the same reason as Master_F3: the modify result is shared by all five
            ' handlers.
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPara6Predine2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPara6Predine2.Load

    End Sub

    ''' <summary>
    ''' Same flow as the serial 1 handler, but for the second control, with serial number 2 passed
    ''' both to the dialog and to the code lookup.
    ''' </summary>
    Private Sub txtPara6Predine2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara6Predine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine2.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPara6Predine2.ListBox1.Text = Master_F3
            txtPara6Predine2.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine2.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 2
            ' The serial passed here must match ParameterSrno above; otherwise the lookup would
            ' search under a different parameter slot than the dialog edits.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara6Predine2.TextBox1.Text, 2, 0, txtPara6Predine2.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPara6Predine2.ListBox1.Items.Clear()
            txtPara6Predine2.ListBox1.Items.Add(Master_AltM)
            txtPara6Predine2.ListBox1.SelectedIndex = 0
            txtPara6Predine2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPara6Predine3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPara6Predine3.Load

    End Sub

    ''' <summary>
    ''' Same flow for the third control, with serial number 3.
    ''' </summary>
    Private Sub txtPara6Predine3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara6Predine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine3.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPara6Predine3.ListBox1.Text = Master_F3
            txtPara6Predine3.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine3.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 3
            ' The modify lookup uses serial 3 and this control's own group code, so that the name
            ' is resolved within the third control's group.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara6Predine3.TextBox1.Text, 3, 0, txtPara6Predine3.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPara6Predine3.ListBox1.Items.Clear()
            txtPara6Predine3.ListBox1.Items.Add(Master_AltM)
            txtPara6Predine3.ListBox1.SelectedIndex = 0
            txtPara6Predine3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPara6Predine4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPara6Predine4.Load

    End Sub

    ''' <summary>
    ''' Same flow for the fourth control, with serial number 4.
    ''' </summary>
    Private Sub txtPara6Predine4_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara6Predine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine4.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPara6Predine4.ListBox1.Text = Master_F3
            txtPara6Predine4.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine4.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 4
            ' The lookup uses the fourth control's text and group code with serial 4, matching the
            ' dialog setup.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara6Predine4.TextBox1.Text, 4, 0, txtPara6Predine4.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPara6Predine4.ListBox1.Items.Clear()
            txtPara6Predine4.ListBox1.Items.Add(Master_AltM)
            txtPara6Predine4.ListBox1.SelectedIndex = 0
            txtPara6Predine4.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPara6Predine5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPara6Predine5.Load

    End Sub

    ''' <summary>
    ''' Same flow for the fifth and last control, with serial number 5.
    ''' </summary>
    Private Sub txtPara6Predine5_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara6Predine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine5.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPara6Predine5.ListBox1.Text = Master_F3
            txtPara6Predine5.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara6Predine5.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 5
            ' The lookup uses serial 5 and the fifth control's group code, matching ParameterSrno
            ' above.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara6Predine5.TextBox1.Text, 5, 0, txtPara6Predine5.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPara6Predine5.ListBox1.Items.Clear()
            txtPara6Predine5.ListBox1.Items.Add(Master_AltM)
            txtPara6Predine5.ListBox1.SelectedIndex = 0
            txtPara6Predine5.TextBox1.Text = Master_AltM
            ' Reset here too, so that no handler on this form sees a modify result that another
            ' handler has already used.
            Master_AltM = ""
        End If
    End Sub

#End Region

End Class
