' Keeps the item group form's parameter-entry area in step with the number of parameters typed
' into txtNoOfParameter, and opens the predefined-parameter dialog from the first three predefined
' boxes. The count handler works in a fixed order. It first checks the count against the inventory
' configuration's maximum. It then forces the count into the range 1 to 5. Last, it shows or hides
' each row's label, name, length, entry-type, predefined-value, HSN flag and image controls. The
' key handlers fill frmParameterPreDefine's properties before showing it. After the dialog closes
' they read the shared Master_F3 or Master_AltM value and clear both, so no later lookup picks up
' a stale result.
Imports GALRAZO.Common
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the parameter count text changes and rebuilds which rows are visible from
    ''' scratch. Each branch below first hides or resets everything it may later show. That way,
    ''' lowering the count (for example from 4 to 2) hides rows 3 and 4 and their predefined boxes
    ''' rather than leaving them on screen.
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOfParameter.Text_Change
        ' The maximum check applies only when parameter details are enabled in the inventory
        ' configuration. With the feature off, any typed count passes straight to the 1 to 5 clamp
        ' below.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            ' Val reads the leading number of each string, so empty or non-numeric text counts as
            ' 0 and never triggers this message. Example: configured maximum 3, user types 4, so 4
            ' > 3 and the message shows. The box is then reset to 3.
            If Val(txtNoOfParameter.TextBox1.Text) > Val(GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter) Then
                ' YesNoClick is a shared value that is reset here before the message dialog opens.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Number of Parameters can't be greater than default Parameters set in Inventory Features."
                frmMsgOk.ShowDialog(Me)
                ' The default-instance message form is disposed after each use, so the next access
                ' to frmMsgOk gets a fresh instance with its labels and image set again.
                frmMsgOk.Dispose()
                txtNoOfParameter.Focus()
                ' The rejected count is replaced with the configured maximum itself, not with the
                ' previous value the user had.
                txtNoOfParameter.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter
            End If
        End If
        ' All five image options are hidden before any branch runs. When parameter details are
        ' off, or the configuration is not separate, they stay hidden even though no row logic
        ' runs.
        RBImage1.Visible = False
        RBImage2.Visible = False
        RBImage3.Visible = False
        RBImage4.Visible = False
        RBImage5.Visible = False
        ' Only the exact text "0" is raised to 1, while any value above 5 is cut to 5. Example:
        ' "7" becomes "5". Text such as "", "-1" or "2.5" passes unchanged and later reaches the
        ' final Else branch, which hides every row.
        If txtNoOfParameter.TextBox1.Text = "0" Then
            txtNoOfParameter.TextBox1.Text = "1"
        ElseIf (Val(txtNoOfParameter.TextBox1.Text) > 5) Then
            txtNoOfParameter.TextBox1.Text = "5"
        End If
        ' Rows are laid out only when parameter details are enabled and the parameter config box
        ' reads exactly "Use Seperate Config". Any other value leaves the row controls as they
        ' were.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            If txtParaConfig.TextBox1.Text = "Use Seperate Config" Then
                ' Each branch matches one count from 1 to 5. It enables the labels and shows the
                ' name, max-character and entry-type boxes for rows 1 to N, and hides the rest.
                If Val(txtNoOfParameter.TextBox1.Text) = 1 Then
                    lblPar1.Enabled = True
                    txtParameter1.Visible = True
                    txtMaxChar1.Visible = True
                    txtEntryType1.Visible = True
                    lblPar2.Enabled = False
                    txtParameter2.Visible = False
                    txtMaxChar2.Visible = False
                    txtEntryType2.Visible = False
                    lblPar3.Enabled = False
                    txtParameter3.Visible = False
                    txtMaxChar3.Visible = False
                    txtEntryType3.Visible = False
                    lblPar4.Enabled = False
                    txtParameter4.Visible = False
                    txtMaxChar4.Visible = False
                    txtEntryType4.Visible = False
                    lblPar5.Enabled = False
                    txtParameter5.Visible = False
                    txtMaxChar5.Visible = False
                    txtEntryType5.Visible = False

                    ' TxtParamterConfig is shown only when txtEnableBCN reads "N". This branch
                    ' never hides it, so with any other BCN value it keeps whatever visibility it
                    ' already had.
                    Label38.Visible = True
                    If txtEnableBCN.TextBox1.Text = "N" Then
                        TxtParamterConfig.Visible = True
                    End If
                    ' Predefined boxes and HSN flags are hidden first and then re-shown only for
                    ' visible rows whose entry type is "Predefined". This keeps rows outside the
                    ' count from showing leftovers.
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

                    ' An HSN flag appears only when two conditions both hold: HSN codes for
                    ' parameters are enabled in the configuration, and the row's entry type is
                    ' "Predefined".
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        If txtEntryType1.TextBox1.Text = "Predefined" Then
                            RBP1.Visible = True
                        End If
                    End If
                    If txtEntryType1.TextBox1.Text = "Predefined" Then
                        txtPredefine1.Visible = True
                    End If
                    ' The image options are hidden again here and then shown for exactly the first
                    ' N rows when parameter images are enabled. With count 1, only RBImage1 can
                    ' appear.
                    RBImage1.Visible = False
                    RBImage2.Visible = False
                    RBImage3.Visible = False
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                        RBImage1.Visible = True
                    End If
                ElseIf Val(txtNoOfParameter.TextBox1.Text) = 2 Then
                    lblPar1.Enabled = True
                    txtParameter1.Visible = True
                    txtMaxChar1.Visible = True
                    txtEntryType1.Visible = True
                    lblPar2.Enabled = True
                    txtParameter2.Visible = True
                    txtMaxChar2.Visible = True
                    txtEntryType2.Visible = True

                    lblPar3.Enabled = False
                    txtParameter3.Visible = False
                    txtMaxChar3.Visible = False
                    txtEntryType3.Visible = False
                    lblPar4.Enabled = False
                    txtParameter4.Visible = False
                    txtMaxChar4.Visible = False
                    txtEntryType4.Visible = False
                    lblPar5.Enabled = False
                    txtParameter5.Visible = False
                    txtMaxChar5.Visible = False
                    txtEntryType5.Visible = False

                    Label38.Visible = True
                    If txtEnableBCN.TextBox1.Text = "N" Then
                        TxtParamterConfig.Visible = True
                    End If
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

                    ' VB's And evaluates both conditions here without short-circuiting. Both sides
                    ' are plain comparisons, so the result is the same as AndAlso.
                    If txtEntryType1.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP2.Visible = True
                    End If

                    RBImage1.Visible = False
                    RBImage2.Visible = False
                    RBImage3.Visible = False
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                    ' With images enabled, the first two image options are shown to match the two
                    ' visible rows.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                        RBImage1.Visible = True
                        RBImage2.Visible = True
                    End If
                    If txtEntryType1.TextBox1.Text = "Predefined" Then
                        txtPredefine1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" Then
                        txtPredefine2.Visible = True
                    End If
                ElseIf Val(txtNoOfParameter.TextBox1.Text) = 3 Then
                    lblPar1.Enabled = True
                    txtParameter1.Visible = True
                    txtMaxChar1.Visible = True
                    txtEntryType1.Visible = True
                    lblPar2.Enabled = True
                    txtParameter2.Visible = True
                    txtMaxChar2.Visible = True
                    txtEntryType2.Visible = True

                    lblPar3.Enabled = True
                    txtParameter3.Visible = True
                    txtMaxChar3.Visible = True
                    txtEntryType3.Visible = True

                    lblPar4.Enabled = False
                    txtParameter4.Visible = False
                    txtMaxChar4.Visible = False
                    txtEntryType4.Visible = False
                    lblPar5.Enabled = False
                    txtParameter5.Visible = False
                    txtMaxChar5.Visible = False
                    txtEntryType5.Visible = False

                    Label38.Visible = True
                    If txtEnableBCN.TextBox1.Text = "N" Then
                        TxtParamterConfig.Visible = True
                    End If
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

                    If txtEntryType1.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP3.Visible = True
                    End If
                    RBImage1.Visible = False
                    RBImage2.Visible = False
                    RBImage3.Visible = False
                    RBImage4.Visible = False
                    RBImage5.Visible = False
                    ' With images enabled, the first three image options are shown to match the
                    ' three visible rows.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                        RBImage1.Visible = True
                        RBImage2.Visible = True
                        RBImage3.Visible = True
                    End If
                    If txtEntryType1.TextBox1.Text = "Predefined" Then
                        txtPredefine1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" Then
                        txtPredefine2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" Then
                        txtPredefine3.Visible = True
                    End If
                ElseIf Val(txtNoOfParameter.TextBox1.Text) = 4 Then
                    lblPar1.Enabled = True
                    txtParameter1.Visible = True
                    txtMaxChar1.Visible = True
                    txtEntryType1.Visible = True
                    lblPar2.Enabled = True
                    txtParameter2.Visible = True
                    txtMaxChar2.Visible = True
                    txtEntryType2.Visible = True
                    lblPar3.Enabled = True
                    txtParameter3.Visible = True
                    txtMaxChar3.Visible = True
                    txtEntryType3.Visible = True
                    lblPar4.Enabled = True
                    txtParameter4.Visible = True
                    txtMaxChar4.Visible = True
                    txtEntryType4.Visible = True
                    lblPar5.Enabled = False
                    txtParameter5.Visible = False
                    txtMaxChar5.Visible = False
                    txtEntryType5.Visible = False

                    Label38.Visible = True
                    If txtEnableBCN.TextBox1.Text = "N" Then
                        TxtParamterConfig.Visible = True
                    End If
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

                    If txtEntryType1.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP3.Visible = True
                    End If
                    If txtEntryType4.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP4.Visible = True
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
                    If txtEntryType1.TextBox1.Text = "Predefined" Then
                        txtPredefine1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" Then
                        txtPredefine2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" Then
                        txtPredefine3.Visible = True
                    End If
                    If txtEntryType4.TextBox1.Text = "Predefined" Then
                        txtPredefine4.Visible = True
                    End If
                ElseIf Val(txtNoOfParameter.TextBox1.Text) = 5 Then
                    lblPar1.Enabled = True
                    txtParameter1.Visible = True
                    txtMaxChar1.Visible = True
                    txtEntryType1.Visible = True
                    lblPar2.Enabled = True
                    txtParameter2.Visible = True
                    txtMaxChar2.Visible = True
                    txtEntryType2.Visible = True
                    lblPar3.Enabled = True
                    txtParameter3.Visible = True
                    txtMaxChar3.Visible = True
                    txtEntryType3.Visible = True
                    lblPar4.Enabled = True
                    txtParameter4.Visible = True
                    txtMaxChar4.Visible = True
                    txtEntryType4.Visible = True
                    lblPar5.Enabled = True
                    txtParameter5.Visible = True
                    txtMaxChar5.Visible = True
                    txtEntryType5.Visible = True

                    Label38.Visible = True
                    If txtEnableBCN.TextBox1.Text = "N" Then
                        TxtParamterConfig.Visible = True
                    End If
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

                    If txtEntryType1.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP3.Visible = True
                    End If
                    If txtEntryType4.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP4.Visible = True
                    End If
                    If txtEntryType5.TextBox1.Text = "Predefined" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                        RBP5.Visible = True
                    End If
                    If txtEntryType1.TextBox1.Text = "Predefined" Then
                        txtPredefine1.Visible = True
                    End If
                    If txtEntryType2.TextBox1.Text = "Predefined" Then
                        txtPredefine2.Visible = True
                    End If
                    If txtEntryType3.TextBox1.Text = "Predefined" Then
                        txtPredefine3.Visible = True
                    End If
                    If txtEntryType4.TextBox1.Text = "Predefined" Then
                        txtPredefine4.Visible = True
                    End If
                    If txtEntryType5.TextBox1.Text = "Predefined" Then
                        txtPredefine5.Visible = True
                    End If
                    ' In this branch the image reset comes after the predefined boxes rather than
                    ' before. Image visibility does not depend on them, so the result is the same
                    ' as in the other branches.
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
                Else
                    lblPar1.Enabled = False
                    txtParameter1.Visible = False
                    txtMaxChar1.Visible = False
                    txtEntryType1.Visible = False
                    lblPar2.Enabled = False
                    txtParameter2.Visible = False
                    txtMaxChar2.Visible = False
                    txtEntryType2.Visible = False
                    lblPar3.Enabled = False
                    txtParameter3.Visible = False
                    txtMaxChar3.Visible = False
                    txtEntryType3.Visible = False
                    lblPar4.Enabled = False
                    txtParameter4.Visible = False
                    txtMaxChar4.Visible = False
                    txtEntryType4.Visible = False
                    lblPar5.Enabled = False
                    txtParameter5.Visible = False
                    txtMaxChar5.Visible = False
                    txtEntryType5.Visible = False
                    Label38.Visible = False
                    ' Unlike the numbered branches, this one hides TxtParamterConfig and Label38
                    ' regardless of txtEnableBCN.
                    TxtParamterConfig.Visible = False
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
                End If
            End If
        End If
    End Sub
    'For F3 Help of Predifined Parameter Master Details
    Private Sub txtPredefine1_Text_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine1.Text_KeyDown
        ' F3 or Alt+C opens the predefined-parameter dialog to pick a value for parameter slot 1.
        ' Or is used without short-circuiting, which is harmless for these key comparisons.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' The dialog is told the current master group code, which slot it serves (1), and
            ' whether this slot's HSN flag is checked. All of these are set before ShowDialog so
            ' the dialog sees them when it loads.
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 1
            frmParameterPreDefine.EnableHSN = RBP1.Checked
            ' This call shows the dialog without an owner, while the modify branch below passes
            ' Me.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 after the dialog closes means nothing was chosen, so the box
            ' keeps its current text.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The chosen name is written to both the list part and the text part of the
                ' predefined box, so both show the same value.
                txtPredefine1.ListBox1.Text = Master_F3
                txtPredefine1.TextBox1.Text = Master_F3
                ' Both shared result values are cleared, so a later lookup on any predefined box
                ' does not reuse this selection.
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 1
            ' The name typed in the box is turned into a master code using slot 1, the value 0 and
            ' the group code. The dialog therefore opens on that existing entry.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine1.TextBox1.Text, 1, 0, ModMasterCode)
            frmParameterPreDefine.EnableHSN = RBP1.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' The list is replaced with the single returned value, which makes index 0 valid
                ' to select before the text is set to match it.
                txtPredefine1.ListBox1.Items.Clear()
                txtPredefine1.ListBox1.Items.Add(Master_AltM)
                txtPredefine1.ListBox1.SelectedIndex = 0
                txtPredefine1.TextBox1.Text = Master_AltM
                ' Both shared values are cleared after use, matching the pick branch above.
                Master_AltM = ""
                Master_F3 = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the slot 1 handler. Slot number 2 is passed to the dialog and to the
    ''' name-to-code lookup, and RBP2 supplies the HSN flag.
    ''' </summary>
    Private Sub txtPredefine2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.EnableHSN = RBP2.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means no value was chosen, so predefined box 2 is left unchanged.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPredefine2.ListBox1.Text = Master_F3
                txtPredefine2.TextBox1.Text = Master_F3
                ' Clearing both shared values keeps this result from leaking into the next lookup
                ' on another box.
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 2
            ' The current text of box 2 is resolved with slot 2, so a name that exists under
            ' another slot number is not matched here.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine2.TextBox1.Text, 2, 0, ModMasterCode)
            frmParameterPreDefine.EnableHSN = RBP2.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            ' An empty Master_AltM means the modify dialog returned nothing, so the box keeps its
            ' current contents.
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' Box 2's list is reduced to just the modified value and that value is selected,
                ' keeping the list and text parts consistent.
                txtPredefine2.ListBox1.Items.Clear()
                txtPredefine2.ListBox1.Items.Add(Master_AltM)
                txtPredefine2.ListBox1.SelectedIndex = 0
                txtPredefine2.TextBox1.Text = Master_AltM
                Master_AltM = ""
                Master_F3 = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the slot 1 handler. Slot number 3 is passed to the dialog and to the lookup,
    ''' and RBP3 supplies the HSN flag.
    ''' </summary>
    Private Sub txtPredefine3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPredefine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.EnableHSN = RBP3.Checked
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' Nothing chosen in the dialog leaves predefined box 3 unchanged.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPredefine3.ListBox1.Text = Master_F3
                txtPredefine3.TextBox1.Text = Master_F3
                ' Both shared values are reset so the next predefined lookup starts empty.
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = ModMasterCode
            frmParameterPreDefine.ParameterSrno = 3
            ' The name in box 3 is resolved to a code with slot 3 before the modify dialog opens.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPredefine3.TextBox1.Text, 3, 0, ModMasterCode)
            frmParameterPreDefine.EnableHSN = RBP3.Checked
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            ' An empty Master_AltM after the modify dialog leaves box 3 unchanged.
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' The returned value becomes the only list item and is selected, then mirrored
                ' into the text part of the box.
                txtPredefine3.ListBox1.Items.Clear()
                txtPredefine3.ListBox1.Items.Add(Master_AltM)
                txtPredefine3.ListBox1.SelectedIndex = 0
                txtPredefine3.TextBox1.Text = Master_AltM
                Master_AltM = ""
                Master_F3 = ""
            End If
        End If
    End Sub

End Class
