' Turns the Y/N flag text held in option controls into the enabled or visible state of the
' controls they govern, and loads a stored print setting into this form. LoadConfigPrint_BACKUP
' applies every visibility rule in one pass from the current flag values. Each Text_Change handler
' re-applies one of those rules when its own flag changes. LoadConfigPrint reads one
' StandardPrintSetting row for ModMasterCode, copies its columns into the controls' inner
' TextBox1, sets FirstTimeInvoiceOpen and fills the shared StandardPrintConfig with 22 font
' descriptors and five copy captions.
Imports BarcodeLib

Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every dependent control from the flags in a fixed order, so one call brings the
    ''' whole form into line with the current flag text. Later steps can overrule earlier ones. With
    ''' top-right at "N" and txtInvcopytype at "Y", the first block hides cmdCopyType and the
    ''' txtInvcopytype block then shows it again. The copy-type button therefore ends up following
    ''' txtInvcopytype alone.
    ''' </summary>
    Private Sub LoadConfigPrint_BACKUP()
        ' Only the exact text "N" disables a section. Empty or any other text falls to the Else
        ' branch and enables it, so a blank flag counts as on.
        If EnableTopLeft.TextBox1.Text = "N" Then
            KpGroup2.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False
            txtTopLeftCaption.Visible = False
        Else
            KpGroup2.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
            txtTopLeftCaption.Visible = True
        End If

        ' Unlike EnableTopCenter_Text_Change, this pass shows txtTopCenterHeading whenever the
        ' section is on and does not look at MasterType.
        If EnableTopCenter.TextBox1.Text = "N" Then
            KpGroup4.Enabled = False
            txtTopCenterHeading.Visible = False
            txtFixedTax.Visible = False
        Else
            KpGroup4.Enabled = True
            txtTopCenterHeading.Visible = True
            txtFixedTax.Visible = True
        End If

        ' Enabling the top-right section shows txtInvcopytype but leaves cmdCopyType alone. The
        ' next block decides the button's visibility.
        If EnableTopRight.TextBox1.Text = "N" Then
            KpGroup3.Enabled = False
            Label3.Enabled = False
            txtInvcopytype.Visible = False
            cmdCopyType.Visible = False
        Else
            KpGroup3.Enabled = True
            Label3.Enabled = True
            txtInvcopytype.Visible = True
        End If

        If txtInvcopytype.TextBox1.Text = "N" Then
            cmdCopyType.Visible = False
        Else
            cmdCopyType.Visible = True
        End If

        ' The shared font button stays visible when at least one of the three top sections is
        ' exactly "Y". It is hidden when all three hold "N", empty or any other text.
        If EnableTopLeft.TextBox1.Text = "Y" Or EnableTopCenter.TextBox1.Text = "Y" Or EnableTopRight.TextBox1.Text = "Y" Then
            cmdFontStyle1.Visible = True
        Else
            cmdFontStyle1.Visible = False
        End If

        ' Each top logo row is a path box, its browse button, height and width boxes and their
        ' labels, which always switch together. Only "N" hides them.
        If txtTopLogoLeft.TextBox1.Text = "N" Then
            txtLogoPath1.Visible = False
            cmdLogoBrowse1.Visible = False
            Label96.Visible = False
            txtHeightLogo1.Visible = False
            Label95.Visible = False
            Label94.Visible = False
            txtWidthLogo1.Visible = False
            Label93.Visible = False
        Else
            txtLogoPath1.Visible = True
            cmdLogoBrowse1.Visible = True
            Label96.Visible = True
            txtHeightLogo1.Visible = True
            Label95.Visible = True
            Label94.Visible = True
            txtWidthLogo1.Visible = True
            Label93.Visible = True
        End If

        If txtTopRightLogo.TextBox1.Text = "N" Then
            txtLogoPath2.Visible = False
            cmdLogoBrowse2.Visible = False
            Label101.Visible = False
            txtHeightLogo2.Visible = False
            Label100.Visible = False
            Label99.Visible = False
            txtWidthLogo2.Visible = False
            Label98.Visible = False
        Else
            txtLogoPath2.Visible = True
            cmdLogoBrowse2.Visible = True
            Label101.Visible = True
            txtHeightLogo2.Visible = True
            Label100.Visible = True
            Label99.Visible = True
            txtWidthLogo2.Visible = True
            Label98.Visible = True
        End If

        ' The pre-printed flag works in three ways. "Y" hides all company-header editing and shows
        ' the line-skip count. "N" shows the header editing, then narrows it by sub-flag. Any
        ' other text, including empty, changes none of these controls.
        If txtPrePrinted.TextBox1.Text = "Y" Then
            ' Run enable and disable of header menu name and  info.
            Label104.Enabled = True
            ' txtNoLineSkip is shown only in pre-printed mode, and KpGroup5 is disabled in that
            ' mode.
            txtNoLineSkip.Visible = True
            KpGroup5.Enabled = False
            Label105.Visible = False
            txtCompanyName.Visible = False
            cmdFontStyle2.Visible = False
            Label106.Visible = False
            txtEnableAdd1.Visible = False
            txtAdd1.Visible = False
            cmdFontStyle3.Visible = False
            Label107.Visible = False
            txtEnableAdd2.Visible = False
            txtAdd2.Visible = False
            cmdFontStyle4.Visible = False
            Label108.Visible = False
            txtEnableMobile.Visible = False
            txtMobile.Visible = False
            cmdFontStyle5.Visible = False
            Label109.Visible = False
            txtEnableStaturary.Visible = False
            txtStaturaryDetails.Visible = False
            cmdFontStyle6.Visible = False
            Label110.Visible = False
            txtEnableDesc1.Visible = False
            txtCompanyDes1.Visible = False
            cmdFontStyle7.Visible = False
            Label111.Visible = False
            txtEnableDesc2.Visible = False
            txtCompanyDes2.Visible = False
            cmdFontStyle8.Visible = False
        ElseIf txtPrePrinted.TextBox1.Text = "N" Then
            ' Run enable and disable of header menu name and  info.
            Label104.Enabled = False
            ' For a plain (not pre-printed) page, every header control is first made visible. The
            ' sub-flag checks below then hide the optional ones.
            txtNoLineSkip.Visible = False
            KpGroup5.Enabled = True
            Label105.Visible = True
            txtCompanyName.Visible = True
            cmdFontStyle2.Visible = True
            Label106.Visible = True
            txtEnableAdd1.Visible = True
            txtAdd1.Visible = True
            cmdFontStyle3.Visible = True
            Label107.Visible = True
            txtEnableAdd2.Visible = True
            txtAdd2.Visible = True
            cmdFontStyle4.Visible = True
            Label108.Visible = True
            txtEnableMobile.Visible = True
            txtMobile.Visible = True
            cmdFontStyle5.Visible = True
            Label109.Visible = True
            txtEnableStaturary.Visible = True
            txtStaturaryDetails.Visible = True
            cmdFontStyle6.Visible = True
            Label110.Visible = True
            txtEnableDesc1.Visible = True
            txtCompanyDes1.Visible = True
            cmdFontStyle7.Visible = True
            Label111.Visible = True
            txtEnableDesc2.Visible = True
            txtCompanyDes2.Visible = True
            cmdFontStyle8.Visible = True

            ' These checks run after the block above turned everything on, so each optional line
            ' ends visible only when its own flag is exactly "Y". Unlike the top-section flags, an
            ' empty sub-flag hides its line here.
            If txtEnableAdd1.TextBox1.Text = "Y" Then
                txtAdd1.Visible = True
                cmdFontStyle3.Visible = True
            Else
                txtAdd1.Visible = False
                cmdFontStyle3.Visible = False
            End If

            If txtEnableAdd2.TextBox1.Text = "Y" Then
                txtAdd2.Visible = True
                cmdFontStyle4.Visible = True
            Else
                txtAdd2.Visible = False
                cmdFontStyle4.Visible = False
            End If

            If txtEnableMobile.TextBox1.Text = "Y" Then
                txtMobile.Visible = True
                cmdFontStyle5.Visible = True
            Else
                txtMobile.Visible = False
                cmdFontStyle5.Visible = False
            End If

            If txtEnableStaturary.TextBox1.Text = "Y" Then
                txtStaturaryDetails.Visible = True
                cmdFontStyle6.Visible = True
            Else
                txtStaturaryDetails.Visible = False
                cmdFontStyle6.Visible = False
            End If

            If txtEnableDesc1.TextBox1.Text = "Y" Then
                txtCompanyDes1.Visible = True
                cmdFontStyle7.Visible = True
            Else
                txtCompanyDes1.Visible = False
                cmdFontStyle7.Visible = False
            End If

            If txtEnableDesc2.TextBox1.Text = "Y" Then
                txtCompanyDes2.Visible = True
                cmdFontStyle8.Visible = True
            Else
                txtCompanyDes2.Visible = False
                cmdFontStyle8.Visible = False
            End If
        End If

        ' Terms and signatory sections are on only for exact "Y". Empty or other text disables the
        ' group and hides all of its lines and font buttons.
        If CheckBoxTermsCondition.TextBox1.Text = "Y" Then
            KpGroup15.Enabled = True
            txtFooterTerms1.Visible = True
            cmdFontStyle15.Visible = True
            txtFooterTerms2.Visible = True
            cmdFontStyle16.Visible = True
            txtFooterTerms3.Visible = True
            cmdFontStyle17.Visible = True
            txtFooterTerms4.Visible = True
            cmdFontStyle18.Visible = True
            txtFooterTerms5.Visible = True
            cmdFontStyle19.Visible = True
            txtFooterTerms6.Visible = True
            cmdFontStyle20.Visible = True
        Else
            KpGroup15.Enabled = False
            txtFooterTerms1.Visible = False
            cmdFontStyle15.Visible = False
            txtFooterTerms2.Visible = False
            cmdFontStyle16.Visible = False
            txtFooterTerms3.Visible = False
            cmdFontStyle17.Visible = False
            txtFooterTerms4.Visible = False
            cmdFontStyle18.Visible = False
            txtFooterTerms5.Visible = False
            cmdFontStyle19.Visible = False
            txtFooterTerms6.Visible = False
            cmdFontStyle20.Visible = False
        End If

        If CheckBoxSignatory.TextBox1.Text = "Y" Then
            KpGroup16.Enabled = True
            txtFooterSign1.Visible = True
            cmdFontStyle21.Visible = True
            txtFooterSign2.Visible = True
            cmdFontStyle22.Visible = True
        Else
            KpGroup16.Enabled = False
            txtFooterSign1.Visible = False
            cmdFontStyle21.Visible = False
            txtFooterSign2.Visible = False
            cmdFontStyle22.Visible = False
        End If

        ' Only "Y" or "N" change the logo-count controls. Other text leaves them as they were. The
        ' per-logo rows below depend only on the count box, not on this flag.
        If txtLogoBottom.TextBox1.Text = "Y" Then
            Label63.Visible = True
            txtFooterNoOfLogo.Visible = True
            Label64.Visible = True
        ElseIf txtLogoBottom.TextBox1.Text = "N" Then
            Label63.Visible = False
            txtFooterNoOfLogo.Visible = False
            Label64.Visible = False
        End If

        ' Val reads the leading number, so "7" or "12abc" become 7 or 12 and the box is clamped to
        ' "5". The clamp writes back only above 5. Text that then matches none of "0" to "5", such
        ' as "", "-1", "3.0" or " 2", skips every branch below and leaves all footer logo rows
        ' unchanged.
        If Val(txtFooterNoOfLogo.TextBox1.Text) > 5 Then txtFooterNoOfLogo.TextBox1.Text = "5"

        ' Each count N shows footer rows 1 to N (path, browse button, height, width) and hides the
        ' rest. The Top k and Left k boxes are also visible exactly when k is at most N, though
        ' they are set inside other rows' blocks. Label71 and Label70 are assigned more than once
        ' in some branches, and the last assignment decides.
        If txtFooterNoOfLogo.TextBox1.Text = "0" Then
            Label65.Visible = False
            txtFooterLogoPath1.Visible = False
            Button13.Visible = False
            Label67.Visible = False
            txtFooterLogoHeight1.Visible = False
            Label66.Visible = False
            Label69.Visible = False
            txtFooterLogoWidth1.Visible = False
            Label68.Visible = False

            Label74.Visible = False
            txtFooterLogoPath2.Visible = False
            Button14.Visible = False
            Label48.Visible = False
            txtFooterLogoHeight2.Visible = False
            Label41.Visible = False
            Label71.Visible = False
            txtFooterLogoWidth2.Visible = False
            Label70.Visible = False

            Label79.Visible = False
            txtFooterLogoPath3.Visible = False
            Button15.Visible = False
            txtFooterLogoTop1.Visible = False
            txtFooterLogoHeight3.Visible = False
            txtFooterLogoTop2.Visible = False
            txtFooterLogoTop3.Visible = False
            txtFooterLogoWidth3.Visible = False
            txtFooterLogoTop4.Visible = False

            Label84.Visible = False
            txtFooterLogoPath4.Visible = False
            Button16.Visible = False
            txtFooterLogoTop5.Visible = False
            txtFooterLogoHeight4.Visible = False
            Label71.Visible = False
            Label70.Visible = False
            txtFooterLogoWidth4.Visible = False
            txtFooterLogoLeft1.Visible = False

            Label89.Visible = False
            txtFooterLogoPath5.Visible = False
            Button17.Visible = False
            txtFooterLogoLeft2.Visible = False
            txtFooterLogoHeight5.Visible = False
            txtFooterLogoLeft3.Visible = False
            txtFooterLogoLeft4.Visible = False
            txtFooterLogoWidth5.Visible = False
            txtFooterLogoLeft5.Visible = False
        ElseIf txtFooterNoOfLogo.TextBox1.Text = "1" Then
            ' In this branch Label71 and Label70 are shown first and hidden again below, so they
            ' end up hidden when the count is 1.
            Label65.Visible = True
            txtFooterLogoPath1.Visible = True
            Button13.Visible = True
            Label67.Visible = True
            txtFooterLogoHeight1.Visible = True
            Label66.Visible = True
            Label69.Visible = True
            txtFooterLogoWidth1.Visible = True
            Label68.Visible = True

            Label48.Visible = True
            Label41.Visible = True
            Label71.Visible = True
            Label70.Visible = True

            txtFooterLogoTop1.Visible = True
            txtFooterLogoLeft1.Visible = True

            Label74.Visible = False
            txtFooterLogoPath2.Visible = False
            Button14.Visible = False
            txtFooterLogoHeight2.Visible = False
            Label71.Visible = False
            txtFooterLogoWidth2.Visible = False
            Label70.Visible = False

            Label79.Visible = False
            txtFooterLogoPath3.Visible = False
            Button15.Visible = False
            txtFooterLogoHeight3.Visible = False
            txtFooterLogoWidth3.Visible = False

            Label84.Visible = False
            txtFooterLogoPath4.Visible = False
            Button16.Visible = False
            txtFooterLogoTop3.Visible = False
            txtFooterLogoHeight4.Visible = False
            txtFooterLogoTop2.Visible = False
            txtFooterLogoTop3.Visible = False
            txtFooterLogoWidth4.Visible = False
            txtFooterLogoTop4.Visible = False

            Label89.Visible = False
            txtFooterLogoPath5.Visible = False
            Button17.Visible = False

            txtFooterLogoTop5.Visible = False
            txtFooterLogoHeight5.Visible = False
            txtFooterLogoLeft2.Visible = False
            txtFooterLogoLeft3.Visible = False
            txtFooterLogoWidth5.Visible = False
            txtFooterLogoLeft4.Visible = False
            txtFooterLogoLeft5.Visible = False
        ElseIf txtFooterNoOfLogo.TextBox1.Text = "2" Then
            Label65.Visible = True
            txtFooterLogoPath1.Visible = True
            Button13.Visible = True
            Label67.Visible = True
            txtFooterLogoHeight1.Visible = True
            Label66.Visible = True
            Label69.Visible = True
            txtFooterLogoWidth1.Visible = True
            Label68.Visible = True

            Label74.Visible = True
            txtFooterLogoPath2.Visible = True
            Button14.Visible = True
            Label48.Visible = True
            txtFooterLogoHeight2.Visible = True
            Label41.Visible = True
            Label71.Visible = True
            txtFooterLogoWidth2.Visible = True
            Label70.Visible = True

            Label79.Visible = False
            txtFooterLogoPath3.Visible = False
            Button15.Visible = False
            Label71.Visible = True
            txtFooterLogoHeight3.Visible = False
            Label70.Visible = True
            txtFooterLogoTop1.Visible = True
            txtFooterLogoWidth3.Visible = False
            txtFooterLogoTop2.Visible = True

            Label84.Visible = False
            txtFooterLogoPath4.Visible = False
            Button16.Visible = False
            txtFooterLogoLeft1.Visible = True
            txtFooterLogoHeight4.Visible = False
            txtFooterLogoLeft2.Visible = True

            txtFooterLogoTop3.Visible = False
            txtFooterLogoWidth4.Visible = False
            txtFooterLogoTop4.Visible = False

            Label89.Visible = False
            txtFooterLogoPath5.Visible = False
            Button17.Visible = False

            txtFooterLogoTop5.Visible = False
            txtFooterLogoHeight5.Visible = False
            txtFooterLogoLeft3.Visible = False
            txtFooterLogoLeft4.Visible = False
            txtFooterLogoWidth5.Visible = False
            txtFooterLogoLeft5.Visible = False
        ElseIf txtFooterNoOfLogo.TextBox1.Text = "3" Then
            Label65.Visible = True
            txtFooterLogoPath1.Visible = True
            Button13.Visible = True
            Label67.Visible = True
            txtFooterLogoHeight1.Visible = True
            Label66.Visible = True
            Label69.Visible = True
            txtFooterLogoWidth1.Visible = True
            Label68.Visible = True

            Label74.Visible = True
            txtFooterLogoPath2.Visible = True
            Button14.Visible = True
            Label48.Visible = True
            txtFooterLogoHeight2.Visible = True
            Label41.Visible = True
            Label71.Visible = True
            txtFooterLogoWidth2.Visible = True
            Label70.Visible = True

            Label79.Visible = True
            txtFooterLogoPath3.Visible = True
            Button15.Visible = True
            Label71.Visible = True
            txtFooterLogoHeight3.Visible = True
            Label70.Visible = True
            txtFooterLogoTop1.Visible = True
            txtFooterLogoWidth3.Visible = True
            txtFooterLogoTop2.Visible = True

            Label84.Visible = False
            txtFooterLogoPath4.Visible = False
            Button16.Visible = False
            txtFooterLogoTop3.Visible = True
            txtFooterLogoHeight4.Visible = False
            txtFooterLogoLeft1.Visible = True

            txtFooterLogoLeft2.Visible = True
            txtFooterLogoWidth4.Visible = False
            txtFooterLogoLeft3.Visible = True

            Label89.Visible = False
            txtFooterLogoPath5.Visible = False
            Button17.Visible = False

            txtFooterLogoTop4.Visible = False
            txtFooterLogoHeight5.Visible = False
            txtFooterLogoTop5.Visible = False
            txtFooterLogoLeft4.Visible = False
            txtFooterLogoWidth5.Visible = False
            txtFooterLogoLeft5.Visible = False
        ElseIf txtFooterNoOfLogo.TextBox1.Text = "4" Then
            Label65.Visible = True
            txtFooterLogoPath1.Visible = True
            Button13.Visible = True
            Label67.Visible = True
            txtFooterLogoHeight1.Visible = True
            Label66.Visible = True
            Label69.Visible = True
            txtFooterLogoWidth1.Visible = True
            Label68.Visible = True

            Label74.Visible = True
            txtFooterLogoPath2.Visible = True
            Button14.Visible = True
            Label48.Visible = True
            txtFooterLogoHeight2.Visible = True
            Label41.Visible = True
            Label71.Visible = True
            txtFooterLogoWidth2.Visible = True
            Label70.Visible = True

            Label79.Visible = True
            txtFooterLogoPath3.Visible = True
            Button15.Visible = True

            txtFooterLogoTop1.Visible = True
            txtFooterLogoHeight3.Visible = True
            txtFooterLogoTop2.Visible = True
            txtFooterLogoTop3.Visible = True
            txtFooterLogoWidth3.Visible = True
            txtFooterLogoTop4.Visible = True

            Label84.Visible = True
            txtFooterLogoPath4.Visible = True
            Button16.Visible = True
            Label71.Visible = True
            txtFooterLogoHeight4.Visible = True
            Label70.Visible = True
            txtFooterLogoLeft1.Visible = True
            txtFooterLogoWidth4.Visible = True

            txtFooterLogoLeft2.Visible = True
            Label89.Visible = False
            txtFooterLogoPath5.Visible = False
            Button17.Visible = False
            txtFooterLogoLeft3.Visible = True
            txtFooterLogoHeight5.Visible = False
            txtFooterLogoLeft4.Visible = True

            txtFooterLogoTop5.Visible = False
            txtFooterLogoWidth5.Visible = False
            txtFooterLogoLeft5.Visible = False
        ElseIf txtFooterNoOfLogo.TextBox1.Text = "5" Then
            Label65.Visible = True
            txtFooterLogoPath1.Visible = True
            Button13.Visible = True
            Label67.Visible = True
            txtFooterLogoHeight1.Visible = True
            Label66.Visible = True
            Label69.Visible = True
            txtFooterLogoWidth1.Visible = True
            Label68.Visible = True

            Label74.Visible = True
            txtFooterLogoPath2.Visible = True
            Button14.Visible = True
            Label48.Visible = True
            txtFooterLogoHeight2.Visible = True
            Label41.Visible = True
            Label71.Visible = True
            txtFooterLogoWidth2.Visible = True
            Label70.Visible = True

            Label79.Visible = True
            txtFooterLogoPath3.Visible = True
            Button15.Visible = True
            txtFooterLogoTop1.Visible = True
            txtFooterLogoHeight3.Visible = True
            txtFooterLogoTop2.Visible = True
            txtFooterLogoTop3.Visible = True
            txtFooterLogoWidth3.Visible = True
            txtFooterLogoTop4.Visible = True


            Label84.Visible = True
            txtFooterLogoPath4.Visible = True
            Button16.Visible = True
            txtFooterLogoTop5.Visible = True
            txtFooterLogoHeight4.Visible = True
            Label71.Visible = True
            Label70.Visible = True
            txtFooterLogoWidth4.Visible = True
            txtFooterLogoLeft1.Visible = True

            Label89.Visible = True
            txtFooterLogoPath5.Visible = True
            Button17.Visible = True
            txtFooterLogoLeft2.Visible = True
            txtFooterLogoHeight5.Visible = True
            txtFooterLogoLeft3.Visible = True
            txtFooterLogoLeft4.Visible = True
            txtFooterLogoWidth5.Visible = True
            txtFooterLogoLeft5.Visible = True
        End If
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Puts focus on the first option of the selected tab. Tabs other than the first two get no
        ' focus change.
        If TabControl1.SelectedIndex = 0 Then
            EnableTopLeft.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            CheckBoxTermsCondition.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Single-flag version of the top-left rule. Turning the section on also shows cmdFontStyle1.
    ''' Turning it to "N" leaves cmdFontStyle1 as it was, whatever the other two top flags hold.
    ''' </summary>
    Private Sub EnableTopLeft_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopLeft.Text_Change
        If EnableTopLeft.TextBox1.Text = "N" Then
            KpGroup2.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False
            txtTopLeftCaption.Visible = False
        Else
            KpGroup2.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
            txtTopLeftCaption.Visible = True
            cmdFontStyle1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' When enabled, the heading box shows only if MasterType equals 105. For any other MasterType
    ''' it stays hidden while txtFixedTax shows. Setting "N" hides both but leaves cmdFontStyle1 as
    ''' it was.
    ''' </summary>
    Private Sub EnableTopCenter_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopCenter.Text_Change
        If EnableTopCenter.TextBox1.Text = "N" Then
            KpGroup4.Enabled = False
            txtTopCenterHeading.Visible = False
            txtFixedTax.Visible = False
        Else
            KpGroup4.Enabled = True
            If MasterType = 105 Then
                txtTopCenterHeading.Visible = True
            Else
                txtTopCenterHeading.Visible = False
            End If
            txtFixedTax.Visible = True
            cmdFontStyle1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Setting "N" hides both the copy-type flag and its button. Enabling shows only the flag box,
    ''' and txtInvcopytype_Text_Change then decides the button.
    ''' </summary>
    Private Sub EnableTopRight_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopRight.Text_Change
        If EnableTopRight.TextBox1.Text = "N" Then
            KpGroup3.Enabled = False
            Label3.Enabled = False
            txtInvcopytype.Visible = False
            cmdCopyType.Visible = False
        Else
            KpGroup3.Enabled = True
            Label3.Enabled = True
            txtInvcopytype.Visible = True
            cmdFontStyle1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The copy-type button shows for any text other than exactly "N", including empty.
    ''' </summary>
    Private Sub txtInvcopytype_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvcopytype.Text_Change
        If txtInvcopytype.TextBox1.Text = "N" Then
            cmdCopyType.Visible = False
        Else
            cmdCopyType.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the top-left logo block of the full pass. Only "N" hides the path, browse,
    ''' height and width controls together.
    ''' </summary>
    Private Sub txtTopLogoLeft_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopLogoLeft.Text_Change
        If txtTopLogoLeft.TextBox1.Text = "N" Then
            txtLogoPath1.Visible = False
            cmdLogoBrowse1.Visible = False
            Label96.Visible = False
            txtHeightLogo1.Visible = False
            Label95.Visible = False
            Label94.Visible = False
            txtWidthLogo1.Visible = False
            Label93.Visible = False
        Else
            txtLogoPath1.Visible = True
            cmdLogoBrowse1.Visible = True
            Label96.Visible = True
            txtHeightLogo1.Visible = True
            Label95.Visible = True
            Label94.Visible = True
            txtWidthLogo1.Visible = True
            Label93.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the left logo handler for the top-right logo controls.
    ''' </summary>
    Private Sub txtTopRightLogo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopRightLogo.Text_Change
        If txtTopRightLogo.TextBox1.Text = "N" Then
            txtLogoPath2.Visible = False
            cmdLogoBrowse2.Visible = False
            Label101.Visible = False
            txtHeightLogo2.Visible = False
            Label100.Visible = False
            Label99.Visible = False
            txtWidthLogo2.Visible = False
            Label98.Visible = False
        Else
            txtLogoPath2.Visible = True
            cmdLogoBrowse2.Visible = True
            Label101.Visible = True
            txtHeightLogo2.Visible = True
            Label100.Visible = True
            Label99.Visible = True
            txtWidthLogo2.Visible = True
            Label98.Visible = True
        End If
    End Sub

    ' Shows this format's stored setting (the StandardPrintSetting row of Type 1 that SaveConfigPrint writes) and takes
    ' its fonts and copy captions into StandardPrintConfig; with no stored row the form opens as a first invoice open.
    Private Sub LoadConfigPrint()
        ' The "?" placeholder is bound by position, so the one appended parameter supplies the
        ' code. Its name "code" only labels it. If several rows match, only the first is read.
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = CompInfo.KP_Conn
        Cmd.CommandText = "select * from StandardPrintSetting where [Type] = 1 and [code] = ?"
        Cmd.Parameters.Append(Cmd.CreateParameter("code", Value:=ModMasterCode))
        Dim Rs As ADODB.Recordset = Cmd.Execute()
        ' Set before the early exit, so it is True exactly when no row exists. In that case no
        ' control and nothing in StandardPrintConfig is changed.
        FirstTimeInvoiceOpen = Rs.EOF
        If Rs.EOF Then Exit Sub
        ' Flat list of pairs: each even index holds a column name and the next index holds the
        ' control that receives it. The first letter of the name picks the conversion below.
        ' Entries must be added as name-control pairs in that order, or every later pair shifts.
        ' The T8 to T51, V1 to V22 and B9 to B30 columns are read by the font loop below, so none
        ' of them appear here.
        Dim Pairs() As Object = { _
            "B1", EnableTopLeft, "B2", EnableTopCenter, "B3", EnableTopRight, "B8", txtInvcopytype, "B31", txtTopLogoLeft, "B32", txtTopRightLogo, "B33", txtPrePrinted, "B34", KpTextBox1, "B35", KpTextBox12, "B36", txtOuter, "B37", KpTextBox2, "B38", KpTextBox4, _
            "B39", KpTextBox9, "B40", KpTextBox5, "B41", KpTextBox6, "B42", KpTextBox3, "B43", KpTextBox7, "B44", KpTextBox8, "B46", CheckBoxTermsCondition, "B47", CheckBoxSignatory, "B48", KpTextBox13, "B49", txtPrintReceiver, "B50", txtDailyMessage, "B51", txtLogoBottom, _
            "B52", txtPageNumber, "B54", txtEnableAdd1, "B55", txtEnableAdd2, "B56", txtEnableMobile, "B57", txtEnableStaturary, "B58", txtEnableDesc1, "B59", txtEnableDesc2, "B60", KpTextBox10, "B61", KpTextBox11, "B62", KpTextBox14, "B63", KpTextBox15, "B64", KpTextBox16, _
            "B65", KpTextBox17, "T6", txtTopLeftCaption, "T7", txtFixedTax, "T52", txtLogoPath1, "T53", txtLogoPath2, "T54", txtCompanyName, "T55", txtAdd1, "T56", txtAdd2, "T57", txtMobile, "T58", txtStaturaryDetails, "T59", txtCompanyDes1, "T60", txtCompanyDes2, _
            "T61", txtFooterTerms1, "T62", txtFooterTerms2, "T63", txtFooterTerms3, "T64", txtFooterTerms4, "T65", txtFooterTerms5, "T66", txtFooterTerms6, "T67", txtFooterSign1, "T68", txtFooterSign2, "T69", txtDailyMessageCaption, "T70", txtFooterLogoPath1, "T71", txtFooterLogoPath2, "T72", txtFooterLogoPath3, _
            "T73", txtFooterLogoPath4, "T74", txtFooterLogoPath5, "T75", txtBillByBillLevel, "V23", txtHeightLogo1, "V24", txtWidthLogo1, "V25", txtHeightLogo2, "V26", txtWidthLogo2, "V27", txtNoLineSkip, "V29", txtFooterLogoTop1, "V30", txtFooterLogoTop2, "V31", txtFooterLogoTop3, "V32", txtFooterLogoTop4, _
            "V33", txtFooterLogoTop5, "V34", txtFooterLogoLeft1, "V35", txtFooterLogoLeft2, "V36", txtFooterLogoLeft3, "V37", txtFooterLogoLeft4, "V38", txtFooterLogoLeft5, "V66", txtFooterLogoHeight1, "V67", txtFooterLogoHeight2, "V68", txtFooterLogoHeight3, "V69", txtFooterLogoHeight4, "V70", txtFooterLogoHeight5, "V71", txtFooterLogoWidth1, _
            "V72", txtFooterLogoWidth2, "V73", txtFooterLogoWidth3, "V74", txtFooterLogoWidth4, "V75", txtFooterLogoWidth5, "V76", txtFooterNoOfLogo}
        For I As Integer = 0 To UBound(Pairs) Step 2
            ' Each listed name must be a column of StandardPrintSetting; a missing one makes the
            ' field lookup fail.
            Dim V As Object = Rs.Fields(Pairs(I)).Value
            ' A KPListDefault is unwrapped as such, and every other entry is cast as KPTextBox.
            ' Either way the value goes into the inner TextBox1 that the visibility rules read.
            Dim Box As TextBox = If(TypeOf Pairs(I + 1) Is KPListDefault, CType(Pairs(I + 1), KPListDefault).TextBox1, CType(Pairs(I + 1), KPTextBox).TextBox1)
            Select Case Mid(Pairs(I), 1, 1)
                ' Flag columns: & "" turns a Null field into empty text. Val then decides numbers,
                ' and the "TRUE" test catches a stored Boolean. For example, a stored True becomes
                ' "True", Val gives 0 but UCase matches, so True is passed on. Null, 0 or "False"
                ' pass False.
                Case "B" : Box.Text = MasterTrueFalse2YesNo(Val(V & "") <> 0 Or UCase(V & "") = "TRUE")
                ' Text columns are copied as is, and a Null field becomes empty text.
                Case "T" : Box.Text = V & ""
                ' Number columns keep only Val's leading number. For example, "12.5cm" gives 12.5
                ' and a Null field gives 0. The Double is then written back as text.
                Case "V" : Box.Text = Val(V & "")
            End Select
        Next
        ' Indices 0 to 21 hold header fonts 1 to 22.
        Dim F(21) As StdPrintFontInfo
        ' Header n: name T(n+7), style T(n+29), size V(n), underline B(n+8).
        For N As Integer = 1 To 22
            ' For example, N = 1 reads T8, T30, V1 and B9, and N = 22 reads T29, T51, V22 and B30.
            F(N - 1).FontName = Rs.Fields("T" & (N + 7)).Value & ""
            F(N - 1).FontStyle = Rs.Fields("T" & (N + 29)).Value & ""
            F(N - 1).FontSize = Val(Rs.Fields("V" & N).Value & "")
            ' Same flag test as the B columns above, but the result is kept as a Boolean rather
            ' than converted to flag text.
            F(N - 1).FontUnderLine = Val(Rs.Fields("B" & (N + 8)).Value & "") <> 0 Or UCase(Rs.Fields("B" & (N + 8)).Value & "") = "TRUE"
        Next
        With StandardPrintConfig
            ' F(k) goes to FontConfigHeader k+1. StandardPrintConfig is shared state read
            ' elsewhere, so this order must match the header numbering used by the font loop.
            .FontConfigHeader1 = F(0) : .FontConfigHeader2 = F(1) : .FontConfigHeader3 = F(2) : .FontConfigHeader4 = F(3) : .FontConfigHeader5 = F(4) : .FontConfigHeader6 = F(5)
            .FontConfigHeader7 = F(6) : .FontConfigHeader8 = F(7) : .FontConfigHeader9 = F(8) : .FontConfigHeader10 = F(9) : .FontConfigHeader11 = F(10) : .FontConfigHeader12 = F(11)
            .FontConfigHeader13 = F(12) : .FontConfigHeader14 = F(13) : .FontConfigHeader15 = F(14) : .FontConfigHeader16 = F(15) : .FontConfigHeader17 = F(16) : .FontConfigHeader18 = F(17)
            .FontConfigHeader19 = F(18) : .FontConfigHeader20 = F(19) : .FontConfigHeader21 = F(20) : .FontConfigHeader22 = F(21)
            ' Copy captions T1 to T5 go only into StandardPrintConfig, with no form control, and a
            ' Null field becomes empty text.
            .PrintInvoiceCopyType.FirstCopy = Rs.Fields("T1").Value & ""
            .PrintInvoiceCopyType.SecondCopy = Rs.Fields("T2").Value & ""
            .PrintInvoiceCopyType.ThirdCopy = Rs.Fields("T3").Value & ""
            .PrintInvoiceCopyType.FourthCopy = Rs.Fields("T4").Value & ""
            .PrintInvoiceCopyType.FifthCopy = Rs.Fields("T5").Value & ""
        End With
    End Sub
End Class
