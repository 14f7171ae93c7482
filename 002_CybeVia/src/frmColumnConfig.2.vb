Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the font lists (type index 0 bold, 1 regular, as Save stores it) and builds the grids
    ''' of the tracking type the caller set in GrdType.
    ''' </summary>
    Private Sub frmColumnConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        KpBackScreen1.lblTitle.Text = "Column Configuration (" & GrdType & ")"
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("BOLD")
        KpListDefault1.ListBox1.Items.Add("REGULAR")
        txtGridSize.ListBox1.Items.Clear()
        For I As Integer = 8 To 16
            txtGridSize.ListBox1.Items.Add(CStr(I))
        Next
        If GrdType = "Batch" Then
            BatchGridConfig()
        ElseIf GrdType = "SerialNo" Then
            SerailGridConfig()
        ElseIf GrdType = "Parameter" Then
            ParameterGridConfig()
        End If
    End Sub

    Private Sub frmColumnConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F9 Then
            e.Handled = True

        ElseIf e.KeyCode = Keys.Escape Then

            ' Reset before showing the dialog so a 1 left over from an earlier dialog cannot close
            ' this form; only a 1 set while the dialog is open quits.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

            frmMsgYesNo.ShowDialog(Me)
            ' Dispose after the modal dialog returns, so the next use of frmMsgYesNo gets a new
            ' instance with fresh labels and image.
            frmMsgYesNo.Dispose()

            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If

        ElseIf Not cmdSave.Enabled Then
            ' While Save is disabled, every shortcut below is ignored, including F1; F9 and Escape
            ' still work because they are checked first.
            Exit Sub
        ElseIf e.KeyCode = Keys.S And e.Control = True Or e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 And cmdSave.Enabled = True And Button3.Visible = True Then

            Call cmdSave_Click(sender, e)
            'Change Tab - Save adni Move to Next Tb
        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            ' Alt+S is already caught above, so only F2 with Button3 hidden reaches this line and
            ' moves to the next tab, if there is one.
            If Me.TabControl1.SelectedIndex + 1 < Me.TabControl1.TabCount Then
                Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
            End If

        ElseIf e.KeyCode = Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
        Else

        End If

    End Sub


End Class
