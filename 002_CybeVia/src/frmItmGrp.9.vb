' Event handlers for a tabbed form that move focus between fields, show or hide input controls,
' and open a history report. Three back buttons share one routine. It steps TabControl1 back one
' tab, adjusts the index by TabCount, then focuses a field chosen by the landed page's Name.
' Validating txtNoOfParameter shows one row of parameter controls for each unit of the count.
' Flags in GlobalConstant.ConfInventoryVij.udtInvParameterDet decide whether the RBP and RBImage
' options appear. Text changes on txtEnableAutoAlias and txtSPCalConfig show their dependent
' fields only when the text is exactly "Y".
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both Button6 and Button12, so the two buttons behave identically. The page first
    ''' moves back one index, then the TabCount branch picks the final page. With four tabs the step
    ''' back stands, with three the handler selects index 1, and with two it selects index 0,
    ''' whatever index it came from. For example, with three tabs and index 2 selected, the step
    ''' lands on 1 and stays there; from index 1 it lands on 0 and is then moved to 1.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Button12.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        ' A TabCount other than 2, 3 or 4 keeps the stepped-back page but gives focus to no field.
        If TabControl1.TabCount = 4 Then
            ' Targets are picked by page Name rather than by index, so the same page-to-field
            ' mapping holds whichever pages the control contains.
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                ' Only a visible control can take focus, so when txtEnableBCN is hidden the page's
                ' other entry, txtParaConfig, receives focus instead.
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                ' Landing on TabPage4 focuses txtEnableAutoAlias, whose Text_Change handler below
                ' controls the auto-alias fields on that page.
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 3 Then
            ' With three pages, index 1 is selected no matter where the step back landed, and only
            ' then is the page Name tested.
            TabControl1.SelectTab(1)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 2 Then
            ' With two pages the first page is selected no matter where the step back landed.
            TabControl1.SelectTab(0)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same logic as Button6_Click, bound only to Button4: step back one tab, correct the index by
    ''' TabCount, then focus by page Name. Button6_Click, Button4_Click and Button8_Click each hold
    ''' their own copy of the tab-to-field mapping, so a change to the mapping has to be made in all
    ''' three.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        If TabControl1.TabCount = 4 Then
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 3 Then
            TabControl1.SelectTab(1)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 2 Then
            TabControl1.SelectTab(0)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        End If
    End Sub

    Private Sub txtNoOfParameter_Load(sender As Object, e As EventArgs) Handles txtNoOfParameter.Load

    End Sub

    ''' <summary>
    ''' Runs on txtNoOfParameter's Text_Validate event and lays out parameter rows 1 to 5 from the
    ''' count. Each branch sets every row's label, parameter, max-char and entry-type controls
    ''' explicitly, so no row keeps its visibility from an earlier count. Example: count 3, HSN flag
    ''' on, entry types "Predefined", any other text, "Predefined". This shows rows 1 to 3, RBP1,
    ''' RBP3, txtPredefine1 and txtPredefine3, and hides rows 4 and 5.
    ''' </summary>
    Private Sub txtNoOfParameter_Text_Validate(sender As Object) Handles txtNoOfParameter.Text_Validate
        ' Val reads the leading number of the text, so "3abc" gives 3. Empty or non-numeric text
        ' gives 0, and a fraction such as 2.5 matches no branch; both cases fall to the Else
        ' branch, which hides everything.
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
            Label38.Visible = True
            ' TxtParamterConfig is only made visible in the numbered branches, never hidden there.
            ' When txtEnableBCN is not exactly "N", it keeps whatever visibility it already had;
            ' only the Else branch hides it.
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
            ' All five predefine and RBP controls are hidden first, and the ones for active rows
            ' are shown again below. This way a row beyond the current count cannot stay visible
            ' from a larger earlier count.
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

            ' An RBP option needs both the EnableParamterHSNCode flag and an entry type of exactly
            ' "Predefined" for its row. The comparison is case-sensitive, so "predefined" does not
            ' qualify.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
            End If
            RBImage1.Visible = False
            RBImage2.Visible = False
            RBImage3.Visible = False
            RBImage4.Visible = False
            RBImage5.Visible = False
            ' Image options depend only on EnableParamterImage and the row count, never on the
            ' entry type, so every active row gets one when the flag is set.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                RBImage1.Visible = True
            End If
            ' txtPredefine1 is shown for a "Predefined" entry type whether or not the HSN flag is
            ' set, unlike RBP1. Both read the entry-type text as it stands when this handler runs.
            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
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
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
            End If
            RBImage1.Visible = False
            RBImage2.Visible = False
            RBImage3.Visible = False
            RBImage4.Visible = False
            RBImage5.Visible = False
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
            ' Label38 is shown for every count from 1 to 5 and hidden only in the Else branch.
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

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If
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
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If
                If txtEntryType4.TextBox1.Text = "Predefined" Then
                    RBP4.Visible = True
                End If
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
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If
                If txtEntryType4.TextBox1.Text = "Predefined" Then
                    RBP4.Visible = True
                End If
                If txtEntryType5.TextBox1.Text = "Predefined" Then
                    RBP5.Visible = True
                End If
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
            ' Unlike the 1 to 5 branches, this branch hides the configuration controls whatever
            ' txtEnableBCN holds. It also hides every tax-code and image option.
            Label38.Visible = False
            TxtParamterConfig.Visible = False
            ' No branch of this handler makes cmdParaConfig visible, so once it is hidden here, a
            ' later count from 1 to 5 leaves it hidden.
            cmdParaConfig.Visible = False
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

    End Sub

    Private Sub txtPredefine1_Load(sender As Object, e As EventArgs) Handles txtPredefine1.Load

    End Sub

    Private Sub txtEntryType1_Load(sender As Object, e As EventArgs) Handles txtEntryType1.Load

    End Sub

    ''' <summary>
    ''' Shows the auto-alias fields only when the text is exactly "Y". Any other text, empty
    ''' included, hides every field in the group and disables its labels.
    ''' </summary>
    Private Sub txtEnableAutoAlias_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAutoAlias.Text_Change
        If txtEnableAutoAlias.TextBox1.Text = "Y" Then
            Label29.Enabled = True
            Label28.Enabled = True
            Label27.Enabled = True
            Label26.Enabled = True
            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True
            ' txtTotalLength and txtPadChr depend on a second flag, txtFixLength, read as it
            ' stands now. With auto-alias "Y" and fix length "N", prefix, suffix, starting number
            ' and fix length show, but total length and pad character stay hidden.
            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label24.Enabled = True
                Label25.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label24.Enabled = False
                Label25.Enabled = False
            End If
            Label16.Enabled = True
            ApplicableAllSubGrp.Visible = True
        Else
            Label29.Enabled = False
            Label28.Enabled = False
            Label27.Enabled = False
            Label26.Enabled = False
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label24.Enabled = False
            Label25.Enabled = False
            Label16.Enabled = False
            ApplicableAllSubGrp.Visible = False
        End If
    End Sub

    Private Sub txtParaConfig_Load(sender As Object, e As EventArgs) Handles txtParaConfig.Load

    End Sub

    ''' <summary>
    ''' Opens frmReportLst as a modal dialog owned by this form, set to the "Mastercodehistory" type
    ''' and filtered by ModMasterCode.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim AccList As New frmReportLst
        AccList.NewMasterType = "Mastercodehistory"
        AccList.ReportFilters.Add(ModMasterCode)
        AccList.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        AccList.Dispose()
    End Sub

    ''' <summary>
    ''' Moves focus straight to cmdSave, skipping the fields in between.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Third copy of the back-navigation routine, bound to Button8. It steps back, reselects by
    ''' TabCount and focuses by page Name exactly as Button6_Click does.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        If TabControl1.TabCount = 4 Then
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 3 Then
            TabControl1.SelectTab(1)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        ElseIf TabControl1.TabCount = 2 Then
            TabControl1.SelectTab(0)
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                txtOptFldConfig.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage3" Then
                If txtEnableBCN.Visible = True Then
                    txtEnableBCN.Focus()
                Else
                    txtParaConfig.Focus()
                End If

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                txtSpcHSN.Focus()
            ElseIf TabControl1.SelectedTab.Name = "TabPage4" Then
                txtEnableAutoAlias.Focus()
            End If
        End If

    End Sub

    Private Sub KpTextBox2_Load(sender As Object, e As EventArgs) Handles txtSPCalConfig.Load

    End Sub

    ''' <summary>
    ''' Toggles the calculation fields when txtSPCalConfig changes. Exactly "Y" shows six fields and
    ''' enables their labels; anything else hides them and disables those labels.
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(sender As Object, e As EventArgs) Handles txtSPCalConfig.Text_Change

        If txtSPCalConfig.TextBox1.Text = "Y" Then
            txtcalType.Visible = True
            txtProfitBasis.Visible = True
            txtValues.Visible = True
            txtPurcPriceBasis.Visible = True
            txtRoundOff.Visible = True
            txtRoundOffNear.Visible = True
            Label35.Enabled = True
            Label34.Enabled = True
            Label33.Enabled = True
            Label32.Enabled = True
            Label31.Enabled = True
            Label30.Enabled = True
            ' Brings txtProfitBasis to the top of the z-order among its siblings, so it draws over
            ' any control it overlaps.
            txtProfitBasis.BringToFront()
        Else
            txtcalType.Visible = False
            txtProfitBasis.Visible = False
            txtValues.Visible = False
            txtPurcPriceBasis.Visible = False
            txtRoundOff.Visible = False
            txtRoundOffNear.Visible = False
            Label35.Enabled = False
            Label34.Enabled = False
            Label33.Enabled = False
            Label32.Enabled = False
            Label31.Enabled = False
            Label30.Enabled = False
            ' The off branch also hides txtValues2, txtValues3 and the three formula fields, which
            ' the "Y" branch never shows. After the setting is turned back on, those five controls
            ' stay hidden.
            txtValues.Visible = False
            txtValues2.Visible = False
            txtValues3.Visible = False
            txtFormula.Visible = False
            txtFormula1.Visible = False
            txtFormula2.Visible = False

        End If

    End Sub

End Class
