' Keeps the parameter form's option controls in step with its entry fields, using the form-level
' ParamNo count to decide how many of the five per-parameter radio buttons apply. The HSN flag
' controls the RBP buttons: each one shows only for a slot within ParamNo whose entry type reads
' "Predefined", and all are unchecked when the flag is "N". The image flag shows or hides the
' image path field, its browse button and the RBImage buttons for slots 1 through ParamNo.
' Pressing Enter in the image flag applies the same layout and also opens the folder picker, which
' writes its result into the image path field.
Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides all five RBP buttons first, so slots above ParamNo and slots whose entry type is not
    ''' "Predefined" stay hidden; only the matching branch turns some back on. For example, with
    ''' ParamNo = 2 and only txtEntryType2 reading "Predefined", just RBP2 ends up visible. A
    ''' ParamNo outside 1 to 5 leaves all of them hidden.
    ''' </summary>
    Private Sub txtEnableHSN_Text_Change(sender As Object, e As EventArgs) Handles txtEnableHSN.Text_Change
        RBP1.Visible = False
        RBP2.Visible = False
        RBP3.Visible = False
        RBP4.Visible = False
        RBP5.Visible = False
        ' Only the exact text "N" clears the selections; under any other value, hidden buttons
        ' keep their checked state.
        If txtEnableHSN.TextBox1.Text = "N" Then
            RBP1.Checked = False
            RBP2.Checked = False
            RBP3.Checked = False
            RBP4.Checked = False
            RBP5.Checked = False
        ElseIf ParamNo = 1 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
        ElseIf ParamNo = 2 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
            If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
        ElseIf ParamNo = 3 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
            If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
            If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
        ElseIf ParamNo = 4 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
            If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
            If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
            If txtEntryType4.TextBox1.Text = "Predefined" Then RBP4.Visible = True
        ElseIf ParamNo = 5 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
            If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
            If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
            If txtEntryType4.TextBox1.Text = "Predefined" Then RBP4.Visible = True
            If txtEntryType5.TextBox1.Text = "Predefined" Then RBP5.Visible = True
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Opens a folder picker rooted at the desktop; a cancelled dialog leaves the existing
        ' image path untouched.
        Dim Obj As New FolderBrowserDialog
        Obj.RootFolder = Environment.SpecialFolder.Desktop
        If Obj.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtImagePath.TextBox1.Text = Obj.SelectedPath
        End If
        ' Focus returns to the first parameter field whether or not a folder was chosen.
        txtParameter1.Focus()
    End Sub

    Private Sub txtEnableImage_Load(sender As Object, e As EventArgs) Handles txtEnableImage.Load

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" turns the image controls on; any other value, including empty, hides
    ''' the path field, the browse button and all RBImage buttons.
    ''' </summary>
    Private Sub txtEnableImage_Text_Change(sender As Object, e As EventArgs) Handles txtEnableImage.Text_Change
        If txtEnableImage.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True
            Button2.Visible = True
            ' Shows RBImage1 up to RBImageN for N = ParamNo and hides the rest, so ParamNo = 3
            ' shows buttons 1 to 3 and hides 4 and 5. A ParamNo outside 1 to 5 matches no branch,
            ' and the radio buttons keep whatever visibility they had.
            If ParamNo = 1 Then
                RBImage1.Visible = True
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
            ElseIf ParamNo = 2 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
            ElseIf ParamNo = 3 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
                RBImage4.Visible = False
                RBImage5.Visible = False
            ElseIf ParamNo = 4 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
                RBImage4.Visible = True
                RBImage5.Visible = False
            ElseIf ParamNo = 5 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
                RBImage4.Visible = True
                RBImage5.Visible = True
            End If
        Else
            txtImagePath.Visible = False
            Button2.Visible = False
            RBImage1.Visible = False
            RBImage2.Visible = False
            RBImage3.Visible = False
            RBImage4.Visible = False
            RBImage5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only on Enter and repeats the Text_Change layout, so the two handlers must be kept in
    ''' agreement whenever either changes.
    ''' </summary>
    Private Sub txtEnableImage_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableImage.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableImage.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True
                Button2.Visible = True
                ' The folder dialog is modal, so the radio-button visibility below is applied only
                ' after it closes; the KeyEventArgs can be passed as EventArgs because it derives
                ' from it.
                Call Button2_Click(sender, e)
                If ParamNo = 1 Then
                    RBImage1.Visible = True
                    RBImage2.Visible = False
                    RBImage3.Visible = False
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                ElseIf ParamNo = 2 Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = False
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                ElseIf ParamNo = 3 Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                ElseIf ParamNo = 4 Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                    RBImage4.Visible = True
                    RBImage5.Visible = False
                ElseIf ParamNo = 5 Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                    RBImage4.Visible = True
                    RBImage5.Visible = True
                End If
            Else
                ' Any value but "Y" hides everything without opening the picker.
                txtImagePath.Visible = False
                Button2.Visible = False
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
            End If
        End If
    End Sub


End Class
