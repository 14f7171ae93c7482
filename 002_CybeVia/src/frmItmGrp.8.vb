' Handles keyboard shortcuts, control visibility and tab focus for part of a form. F3 or Alt+C in
' the fourth and fifth predefined-value boxes and in the purchase account box opens an add dialog,
' and Alt+M or Ctrl+M opens a modify dialog. After the dialog closes, the handler reads the shared
' Master_F3 or Master_AltM string, copies a non-empty value into the box, and clears the shared
' value it used. The parameter-configuration choice decides which of five parameter rows, and
' which of their predefined, HSN and image controls, are shown; the row count comes from the
' global inventory configuration. The next-tab buttons and the tab control's selection-change
' handler together decide which control gets focus after a tab change.
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the add and modify shortcuts for predefined-value box 4. The txtPredefine5 handler
    ''' below is the same except that it passes slot 5 and reads RBP5, so a change to one usually
    ''' needs the same change in the other.
    ''' </summary>
    Private Sub txtPredefine4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine4.Text_KeyDown
        ' F3 and Alt+C are both add shortcuts. Alt+M and Ctrl+M further down are the modify
        ' shortcuts. A key that matches neither falls through with no effect.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.EnableHSN = RBP4.Checked
            ' The dialog gets the current group code, slot number 4 and whether RBP4 is checked
            ' before it is shown modally. It is disposed as soon as it returns, so these
            ' properties are assigned again on every keypress.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 after the dialog means there is nothing to apply, so the box
            ' keeps its old contents and the shared strings are left as they are.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' Add mode writes the returned name into the list's Text and the text box without
            ' clearing the list items. Both shared strings are then reset, so a later shortcut on
            ' any of these boxes cannot pick up this value.
            txtPredefine4.ListBox1.Text = Master_F3
            txtPredefine4.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            Exit Sub
        End If
        ' Modify mode is reached only when the key is not an add shortcut, because the add branch
        ' always exits first.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 4
            ' The lookup gets the visible text, slot number 4, Nothing and the group code, and its
            ' result becomes ParaMasterCode for the dialog. If the box is empty, the lookup still
            ' runs, on an empty name.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine4.TextBox1.Text, 4, Nothing, ModMasterCode)
            frmParameterPreDefine.EnableHSN = RBP4.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ' A modify result replaces the list with a single selected item holding the returned
            ' name, so the list and the text box agree. For example, a list that held three names
            ' ends with only the returned one.
            txtPredefine4.ListBox1.Items.Clear()
            txtPredefine4.ListBox1.Items.Add(Master_AltM)
            txtPredefine4.ListBox1.SelectedIndex = 0
            txtPredefine4.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Master_F3 = ""
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the box-4 handler, tied to slot 5 and RBP5 in both the add and modify branches.
    ''' </summary>
    Private Sub txtPredefine5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.EnableHSN = RBP5.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPredefine5.ListBox1.Text = Master_F3
            txtPredefine5.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            Exit Sub
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine5.TextBox1.Text, 5, Nothing, ModMasterCode)
            frmParameterPreDefine.EnableHSN = RBP5.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtPredefine5.ListBox1.Items.Clear()
            txtPredefine5.ListBox1.Items.Add(Master_AltM)
            txtPredefine5.ListBox1.SelectedIndex = 0
            txtPredefine5.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Master_F3 = ""
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the account dialog from the purchase account box, but only when the user's
    ''' MasterDetails rights allow that action. Without the right, the keypress does nothing.
    ''' </summary>
    Private Sub txtPurAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a value left over from an earlier
            ' dialog cannot be taken as this dialog's result. Master_F3New and the title are set
            ' on the account form before it is shown.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' An empty result leaves the box unchanged. Otherwise the list is replaced by the one
            ' returned name, selected, and mirrored into the text box.
            If Master_F3 = "" Then Exit Sub
            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(Master_F3)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            Exit Sub
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The box text is turned into a code with MasterName2Code and the argument 2. That
            ' code is assigned to the account form's ModMasterCode before the form is shown.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(Master_AltM)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the parameter-configuration text changes and rebuilds the visibility of the
    ''' parameter section from that text. Text other than the three strings checked below changes
    ''' nothing.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaConfig.Text_Change
        ' Default and Not Required both hide the whole parameter section: all five rows, every
        ' predefined box, the RBP and RBImage buttons, TxtParamterConfig and cmdParaConfig.
        ' Label13 is disabled here rather than hidden.
        If txtParaConfig.TextBox1.Text = "Use Default Config" Or txtParaConfig.TextBox1.Text = "Not Required" Then
            Label13.Enabled = False
            txtNoOfParameter.Visible = False
            Label12.Visible = False
            Label23.Visible = False
            Label22.Visible = False
            Label14.Visible = False
            Label21.Visible = False
            Label20.Visible = False
            lblPar1.Visible = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            txtPredefine1.Visible = False
            lblPar2.Visible = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            txtPredefine2.Visible = False
            lblPar3.Visible = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            txtPredefine3.Visible = False
            lblPar4.Visible = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            txtPredefine4.Visible = False
            lblPar5.Visible = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False
            Label17.Visible = False
            Label38.Visible = False
            TxtParamterConfig.Visible = False
            cmdParaConfig.Visible = False
            RBImage1.Visible = False
            RBImage2.Visible = False
            RBImage3.Visible = False
            RBImage4.Visible = False
            RBImage5.Visible = False
            RBP1.Visible = False
            RBP2.Visible = False
            RBP3.Visible = False
            RBP4.Visible = False
            RBP5.Visible = False
            Exit Sub
        End If
        ' Separate config shows the section's header labels, then shows rows 1 to N for the count
        ' and hides the rest. Each count branch first hides every predefined box and RBP/RBImage
        ' button, then shows again only those that apply, so nothing from an earlier, larger count
        ' stays visible.
        If txtParaConfig.TextBox1.Text = "Use Seperate Config" Then
            Label13.Enabled = True
            txtNoOfParameter.Visible = True
            Label12.Visible = True
            Label23.Visible = True
            Label22.Visible = True
            Label14.Visible = True
            Label21.Visible = True
            Label20.Visible = True
            Label17.Visible = True


            ' The count is always copied from the global inventory parameter settings, replacing
            ' whatever the box held, so the branches follow the configured number. A count outside
            ' 1 to 5 matches no branch, and the rows keep the visibility they already had.
            txtNoOfParameter.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter
            If txtNoOfParameter.TextBox1.Text = "1" Then
                lblPar1.Visible = True
                txtParameter1.Visible = True
                txtMaxChar1.Visible = True
                txtEntryType1.Visible = True

                lblPar2.Visible = False
                txtParameter2.Visible = False
                txtMaxChar2.Visible = False
                txtEntryType2.Visible = False

                lblPar3.Visible = False
                txtParameter3.Visible = False
                txtMaxChar3.Visible = False
                txtEntryType3.Visible = False

                lblPar4.Visible = False
                txtParameter4.Visible = False
                txtMaxChar4.Visible = False
                txtEntryType4.Visible = False

                lblPar5.Visible = False
                txtParameter5.Visible = False
                txtMaxChar5.Visible = False
                txtEntryType5.Visible = False
                Label38.Visible = True
                ' TxtParamterConfig is shown only when txtEnableBCN reads N. For any other value,
                ' this line leaves its visibility unchanged. The same rule repeats in every count
                ' branch.
                If txtEnableBCN.TextBox1.Text = "N" Then TxtParamterConfig.Visible = True
                txtPredefine1.Visible = False
                txtPredefine2.Visible = False
                txtPredefine3.Visible = False
                txtPredefine4.Visible = False
                txtPredefine5.Visible = False
                RBP1.Visible = False
                RBP2.Visible = False
                RBP3.Visible = False
                RBP4.Visible = False
                RBP5.Visible = False
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False

                ' Image buttons follow the global EnableParamterImage flag, with one button per
                ' visible row; with a count of 1, only RBImage1 can appear.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                    RBImage1.Visible = True
                End If
                ' A row's HSN button appears only when HSN codes are enabled globally and that
                ' row's entry type is Predefined. The predefined box on the next line needs only
                ' the entry type.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                    If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                End If
                If txtEntryType1.TextBox1.Text = "Predefined" Then txtPredefine1.Visible = True
                Exit Sub
            End If

            ' Count 2 follows the same pattern as count 1, extended to row 2 for the rows, the
            ' image buttons, the HSN buttons and the predefined boxes.
            If txtNoOfParameter.TextBox1.Text = "2" Then
                lblPar1.Visible = True
                txtParameter1.Visible = True
                txtMaxChar1.Visible = True
                txtEntryType1.Visible = True

                lblPar2.Visible = True
                txtParameter2.Visible = True
                txtMaxChar2.Visible = True
                txtEntryType2.Visible = True

                lblPar3.Visible = False
                txtParameter3.Visible = False
                txtMaxChar3.Visible = False
                txtEntryType3.Visible = False

                lblPar4.Visible = False
                txtParameter4.Visible = False
                txtMaxChar4.Visible = False
                txtEntryType4.Visible = False

                lblPar5.Visible = False
                txtParameter5.Visible = False
                txtMaxChar5.Visible = False
                txtEntryType5.Visible = False
                Label38.Visible = True
                If txtEnableBCN.TextBox1.Text = "N" Then TxtParamterConfig.Visible = True
                txtPredefine1.Visible = False
                txtPredefine2.Visible = False
                txtPredefine3.Visible = False
                txtPredefine4.Visible = False
                txtPredefine5.Visible = False
                RBP1.Visible = False
                RBP2.Visible = False
                RBP3.Visible = False
                RBP4.Visible = False
                RBP5.Visible = False
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                    If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                    If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
                End If

                If txtEntryType1.TextBox1.Text = "Predefined" Then txtPredefine1.Visible = True
                If txtEntryType2.TextBox1.Text = "Predefined" Then txtPredefine2.Visible = True
                Exit Sub
            End If

            ' Worked case for count 3, with image enabled, HSN disabled and only row 2 Predefined:
            ' rows 1 to 3 show, RBImage1 to 3 show, every RBP stays hidden, and only txtPredefine2
            ' appears.
            If txtNoOfParameter.TextBox1.Text = "3" Then
                lblPar1.Visible = True
                txtParameter1.Visible = True
                txtMaxChar1.Visible = True
                txtEntryType1.Visible = True

                lblPar2.Visible = True
                txtParameter2.Visible = True
                txtMaxChar2.Visible = True
                txtEntryType2.Visible = True

                lblPar3.Visible = True
                txtParameter3.Visible = True
                txtMaxChar3.Visible = True
                txtEntryType3.Visible = True

                lblPar4.Visible = False
                txtParameter4.Visible = False
                txtMaxChar4.Visible = False
                txtEntryType4.Visible = False

                lblPar5.Visible = False
                txtParameter5.Visible = False
                txtMaxChar5.Visible = False
                txtEntryType5.Visible = False
                Label38.Visible = True
                If txtEnableBCN.TextBox1.Text = "N" Then TxtParamterConfig.Visible = True
                txtPredefine1.Visible = False
                txtPredefine2.Visible = False
                txtPredefine3.Visible = False
                txtPredefine4.Visible = False
                txtPredefine5.Visible = False
                RBP1.Visible = False
                RBP2.Visible = False
                RBP3.Visible = False
                RBP4.Visible = False
                RBP5.Visible = False

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                    If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                    If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
                    If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
                End If
                ' The image buttons are reset after the HSN step here, not before it as in counts
                ' 1 and 2. The two steps touch different controls, so the final visibility is the
                ' same either way.
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                End If

                If txtEntryType1.TextBox1.Text = "Predefined" Then txtPredefine1.Visible = True
                If txtEntryType2.TextBox1.Text = "Predefined" Then txtPredefine2.Visible = True
                If txtEntryType3.TextBox1.Text = "Predefined" Then txtPredefine3.Visible = True
                Exit Sub
            End If

            ' Count 4 shows rows 1 to 4 and hides row 5. The HSN, image and predefined rules apply
            ' to rows 1 to 4.
            If txtNoOfParameter.TextBox1.Text = "4" Then
                lblPar1.Visible = True
                txtParameter1.Visible = True
                txtMaxChar1.Visible = True
                txtEntryType1.Visible = True

                lblPar2.Visible = True
                txtParameter2.Visible = True
                txtMaxChar2.Visible = True
                txtEntryType2.Visible = True

                lblPar3.Visible = True
                txtParameter3.Visible = True
                txtMaxChar3.Visible = True
                txtEntryType3.Visible = True

                lblPar4.Visible = True
                txtParameter4.Visible = True
                txtMaxChar4.Visible = True
                txtEntryType4.Visible = True

                lblPar5.Visible = False
                txtParameter5.Visible = False
                txtMaxChar5.Visible = False
                txtEntryType5.Visible = False
                Label38.Visible = True
                If txtEnableBCN.TextBox1.Text = "N" Then TxtParamterConfig.Visible = True
                txtPredefine1.Visible = False
                txtPredefine2.Visible = False
                txtPredefine3.Visible = False
                txtPredefine4.Visible = False
                txtPredefine5.Visible = False
                RBP1.Visible = False
                RBP2.Visible = False
                RBP3.Visible = False
                RBP4.Visible = False
                RBP5.Visible = False

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                    If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                    If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
                    If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
                    If txtEntryType4.TextBox1.Text = "Predefined" Then RBP4.Visible = True
                End If
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                    RBImage4.Visible = True
                End If

                If txtEntryType1.TextBox1.Text = "Predefined" Then txtPredefine1.Visible = True
                If txtEntryType2.TextBox1.Text = "Predefined" Then txtPredefine2.Visible = True
                If txtEntryType3.TextBox1.Text = "Predefined" Then txtPredefine3.Visible = True
                If txtEntryType4.TextBox1.Text = "Predefined" Then txtPredefine4.Visible = True
                Exit Sub
            End If

            ' Count 5 shows every row. With both global flags on and all entry types Predefined,
            ' all five predefined boxes and all RBP and RBImage buttons end up visible.
            If txtNoOfParameter.TextBox1.Text = "5" Then
                lblPar1.Visible = True
                txtParameter1.Visible = True
                txtMaxChar1.Visible = True
                txtEntryType1.Visible = True

                lblPar2.Visible = True
                txtParameter2.Visible = True
                txtMaxChar2.Visible = True
                txtEntryType2.Visible = True

                lblPar3.Visible = True
                txtParameter3.Visible = True
                txtMaxChar3.Visible = True
                txtEntryType3.Visible = True

                lblPar4.Visible = True
                txtParameter4.Visible = True
                txtMaxChar4.Visible = True
                txtEntryType4.Visible = True

                lblPar5.Visible = True
                txtParameter5.Visible = True
                txtMaxChar5.Visible = True
                txtEntryType5.Visible = True
                Label38.Visible = True
                If txtEnableBCN.TextBox1.Text = "N" Then TxtParamterConfig.Visible = True
                txtPredefine1.Visible = False
                txtPredefine2.Visible = False
                txtPredefine3.Visible = False
                txtPredefine4.Visible = False
                txtPredefine5.Visible = False
                RBP1.Visible = False
                RBP2.Visible = False
                RBP3.Visible = False
                RBP4.Visible = False
                RBP5.Visible = False
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                    If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                    If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
                    If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
                    If txtEntryType4.TextBox1.Text = "Predefined" Then RBP4.Visible = True
                    If txtEntryType5.TextBox1.Text = "Predefined" Then RBP5.Visible = True
                End If
                RBImage1.Visible = False
                RBImage2.Visible = False
                RBImage3.Visible = False
                RBImage4.Visible = False
                RBImage5.Visible = False
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                    RBImage1.Visible = True
                    RBImage2.Visible = True
                    RBImage3.Visible = True
                    RBImage4.Visible = True
                    RBImage5.Visible = True
                End If

                If txtEntryType1.TextBox1.Text = "Predefined" Then txtPredefine1.Visible = True
                If txtEntryType2.TextBox1.Text = "Predefined" Then txtPredefine2.Visible = True
                If txtEntryType3.TextBox1.Text = "Predefined" Then txtPredefine3.Visible = True
                If txtEntryType4.TextBox1.Text = "Predefined" Then txtPredefine4.Visible = True
                If txtEntryType5.TextBox1.Text = "Predefined" Then txtPredefine5.Visible = True
                Exit Sub
            End If

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' SelectTab raises SelectedIndexChanged before returning, and that handler sets focus by
        ' tab name; the checks below may then move focus again. On the last tab there is no next
        ' tab, so nothing is done.
        If TabControl1.SelectedIndex + 1 >= TabControl1.TabCount Then Exit Sub
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ' With four or three tabs, focus is changed here only when the move lands on TabPage4: it
        ' goes to txtEnableAutoAlias when that is visible, otherwise to Button5. Any other tab
        ' keeps the focus that SelectedIndexChanged chose.
        If TabControl1.TabCount = 4 Then
            If TabControl1.SelectedTab.Name = "TabPage4" Then
                If txtEnableAutoAlias.Visible = True Then
                    txtEnableAutoAlias.Focus()
                    Exit Sub
                End If
                Button5.Focus()
                Exit Sub
            End If
            Exit Sub
        End If
        If TabControl1.TabCount = 3 Then
            If TabControl1.SelectedTab.Name = "TabPage4" Then
                If txtEnableAutoAlias.Visible = True Then
                    txtEnableAutoAlias.Focus()
                    Exit Sub
                End If
                Button5.Focus()
                Exit Sub
            End If
            Exit Sub
        End If


        ' With any other tab count, landing on TabPage5 focuses txtSPCalConfig, and every other
        ' tab sends focus to cmdSave. For example, with five tabs, moving onto TabPage3 first
        ' focuses txtEnableBCN or txtParaConfig through SelectedIndexChanged, then this path moves
        ' focus to cmdSave.
        If TabControl1.SelectedTab.Name = "TabPage5" Then
            txtSPCalConfig.Focus()
            Exit Sub
        End If
        cmdSave.Focus()
    End Sub

    ' The other tabs' "Next - F2" buttons do what Button3 does, and on the last tab go to Save.
    Private Sub NextTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button5.Click
        ' Button3_Click has its own last-tab check, so this test only decides between moving on
        ' with Button3's focus rules and focusing cmdSave directly.
        If TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then Button3_Click(sender, e) Else cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Fires on every tab change, whether from SelectTab in Button3_Click or from the user, and
    ''' focuses the first input of the new tab by matching its Name. A tab with any other name keeps
    ''' focus where it was, and renaming a tab page drops its focus rule.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "TabPage1" Then
            txtSpcHSN.Focus()
            Exit Sub
        End If
        If TabControl1.SelectedTab.Name = "TabPage2" Then
            txtOptFldConfig.Focus()
            Exit Sub
        End If
        If TabControl1.SelectedTab.Name = "TabPage3" Then
            ' On TabPage3, txtEnableBCN comes first when it is shown; otherwise focus goes to
            ' txtParaConfig.
            If txtEnableBCN.Visible = True Then
                txtEnableBCN.Focus()
                Exit Sub
            End If
            txtParaConfig.Focus()
            Exit Sub
        End If
        ' TabPage4 uses the same choice as Button3_Click: txtEnableAutoAlias when visible,
        ' otherwise Button5.
        If TabControl1.SelectedTab.Name = "TabPage4" Then
            If txtEnableAutoAlias.Visible = True Then
                txtEnableAutoAlias.Focus()
                Exit Sub
            End If
            Button5.Focus()
            Exit Sub
        End If
        If TabControl1.SelectedTab.Name = "TabPage5" Then
            txtSPCalConfig.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub
End Class
