' Drives the print-design form's editing. Flag boxes holding "Y" or "N" show or hide the company
' header rows, the footer terms, the signatory lines and the footer logo count, each row together
' with its font-style button. Buttons fill header and footer text with defaults from
' NewGlobalConstant.CompanyInfoIxdatix or pick logo image paths. Saving asks through frmMsgYesNo,
' which leaves its answer in the shared CompInfo.YesNoClick, and only a nonzero answer reaches
' SaveConfigPrint. Helpers map a point size and the landscape flag to a width figure, choose a
' Tahoma font tag for a text width, and wrap a style name in on and off tags.
Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On "Y" every company header row is hidden, KpGroup5 is disabled and only the line-skip count
    ''' is offered; on "N" the rows come back. Any other text, such as an empty box, leaves every
    ''' control as it was.
    ''' </summary>
    Private Sub txtPrePrinted_Text_Change(sender As Object, e As EventArgs) Handles txtPrePrinted.Text_Change
        If txtPrePrinted.TextBox1.Text = "Y" Then
            Label104.Enabled = True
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
            Label104.Enabled = False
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
            ' In this block any text other than "Y", even an empty box, hides the row. The per-row
            ' Text_Change handlers further down change nothing unless the flag is exactly "Y" or
            ' "N".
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
    End Sub

    ''' <summary>
    ''' Saves the setting the form shows (SaveConfigPrint) after the usual question, then closes.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The reset comes before the dialog so that a value left by an earlier question cannot
        ' pass as this one's answer. The test after the dialog reads whatever frmMsgYesNo stored
        ' here.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Print Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        ' frmMsgYesNo is used through its default instance. Disposing it after the modal call
        ' makes the next access build a fresh form, whose image and labels are then set again.
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub
        ' The form closes only after SaveConfigPrint returns. If it throws, the form stays open
        ' with the user's edits.
        SaveConfigPrint()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default header is the company's own details, as Create Company first writes them.
    ''' </summary>
    Private Sub CmdDefHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDefHeader.Click
        With NewGlobalConstant.CompanyInfoIxdatix
            ' Only these five boxes change; the description and statutory rows keep their text.
            ' Parts are joined with a single space, so Add1 "A" and Add2 "B" give "A B", and an
            ' empty Add2 leaves a trailing space.
            txtTopLeftCaption.TextBox1.Text = "GST No : " & .GSTIN
            txtCompanyName.TextBox1.Text = .Name
            txtAdd1.TextBox1.Text = .Add1 & " " & .Add2
            txtAdd2.TextBox1.Text = .Add3 & " " & .Add4
            ' TelNo and Fax are joined by a comma with no space, then the email follows.
            txtMobile.TextBox1.Text = "Tel. No. : " & .TelNo & "," & .Fax & " . Email ID : " & .Email
        End With
    End Sub

    ''' <summary>
    ''' The Logo Path and footer Path buttons put the image file picked into their row's path box.
    ''' </summary>
    Private Sub cmdLogoBrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogoBrowse1.Click, cmdLogoBrowse2.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click
        ' The two arrays must keep the same order. The button at position Idx picks the path box
        ' at that position, so Button13 fills txtFooterLogoPath1 and Button17 fills
        ' txtFooterLogoPath5.
        Dim PathBoxes() As KPTextBox = {txtLogoPath1, txtLogoPath2, txtFooterLogoPath1, txtFooterLogoPath2, txtFooterLogoPath3, txtFooterLogoPath4, txtFooterLogoPath5}
        ' IndexOf compares by reference. A sender missing from this list gives -1, which is not a
        ' valid index of PathBoxes, so a button added to the Handles clause must also be added
        ' here at the matching position.
        Dim Idx As Integer = Array.IndexOf(New Object() {cmdLogoBrowse1, cmdLogoBrowse2, Button13, Button14, Button15, Button16, Button17}, sender)
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = "Image files (*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
        ' Cancelling leaves the path box unchanged. Only the chosen file's full path is stored;
        ' the image itself is not read here.
        If Dlg.ShowDialog(Me) = DialogResult.OK Then PathBoxes(Idx).TextBox1.Text = Dlg.FileName
    End Sub

    Private Sub CmdDefFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDefFooter.Click
        ' The default terms and signature lines, as in frmStandardPrintDesign.
        txtFooterTerms1.TextBox1.Text = "E.& O.E."
        ' These lines overwrite whatever the five terms boxes and both signature lines hold.
        ' txtFooterTerms6 is not touched.
        txtFooterTerms2.TextBox1.Text = "1. Goods once sold will not be taken back."
        txtFooterTerms3.TextBox1.Text = "2. Interest 18% p.a. will be charged if the payment"
        txtFooterTerms4.TextBox1.Text = "is not made with in the stipulated time."
        txtFooterTerms5.TextBox1.Text = "3. Subject to Chandigarh Jurisdiction only."
        ' PrintName is read at click time, so a later change to it shows only when the button is
        ' pressed again.
        txtFooterSign1.TextBox1.Text = "For " & NewGlobalConstant.CompanyInfoIxdatix.PrintName
        txtFooterSign2.TextBox1.Text = "Authorised Signatory"
    End Sub

    Private Sub KpTextBox13_Text_Change(sender As Object, e As EventArgs) Handles KpTextBox13.Text_Change
        ' The bill-by-bill level is asked only while bill-by-bill details are printed (B48).
        txtBillByBillLevel.Visible = KpTextBox13.TextBox1.Text = "Y"
    End Sub

    ''' <summary>
    ''' Activated is raised on every return to the form, and each time it sets the same True value.
    ''' </summary>
    Private Sub frmAccStdPrintDesign_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Marks the end of loading, as the other print designers do.
        FirstTimeActive = True
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' Button2 takes the same path as CmdSave, confirmation question included.
        CmdSave_Click(sender, e)
    End Sub

    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click
        ' Steps relative to the current tab, so Button8 and Button3 walk the tabs in their
        ' TabPages order.
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Any text but "Y", including an empty box, disables KpGroup15 and hides all six term rows
    ''' with their font buttons. The rows' text is kept, so turning the flag back on shows it again.
    ''' </summary>
    Private Sub CheckBoxTermsCondition_Text_Change(sender As Object, e As EventArgs) Handles CheckBoxTermsCondition.Text_Change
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
    End Sub

    ''' <summary>
    ''' Handles the two signature lines in the same way: anything but "Y" disables KpGroup16 and
    ''' hides both lines and their font buttons, keeping their text.
    ''' </summary>
    Private Sub CheckBoxSignatory_Text_Change(sender As Object, e As EventArgs) Handles CheckBoxSignatory.Text_Change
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
    End Sub

    ''' <summary>
    ''' Only "Y" or "N" act here; other text leaves the controls as they were.
    ''' </summary>
    Private Sub KpTextBox110_Text_Change(sender As Object, e As EventArgs) Handles txtLogoBottom.Text_Change
        If txtLogoBottom.TextBox1.Text = "Y" Then
            Label63.Visible = True
            txtFooterNoOfLogo.Visible = True
            Label64.Visible = True
        ElseIf txtLogoBottom.TextBox1.Text = "N" Then
            Label63.Visible = False
            txtFooterNoOfLogo.Visible = False
            Label64.Visible = False
            ' Turning logo-at-bottom off also writes "0" into the hidden count, so it holds no
            ' older number. Turning it on again shows the box but leaves that 0 for the user to
            ' change.
            txtFooterNoOfLogo.TextBox1.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Each row's enable flag shows or hides that row's text box and font button, and only "Y" or
    ''' "N" act. These handlers do not consult txtPrePrinted, so a change made here while the header
    ''' is pre-printed can show a row that txtPrePrinted hid.
    ''' </summary>
    Private Sub txtEnableAdd1_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAdd1.Text_Change
        If Me.txtEnableAdd1.TextBox1.Text = "Y" Then
            Me.cmdFontStyle3.Visible = True
            Me.txtAdd1.Visible = True
        ElseIf txtEnableAdd1.TextBox1.Text = "N" Then
            Me.cmdFontStyle3.Visible = False
            Me.txtAdd1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the mobile row and cmdFontStyle5.
    ''' </summary>
    Private Sub txtEnableMobile_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMobile.Text_Change
        If Me.txtEnableMobile.TextBox1.Text = "Y" Then
            Me.cmdFontStyle5.Visible = True
            Me.txtMobile.Visible = True
        ElseIf txtEnableMobile.TextBox1.Text = "N" Then
            Me.cmdFontStyle5.Visible = False
            Me.txtMobile.Visible = False
        End If
    End Sub

    Private Sub txtEnableStaturary_Text_Change(sender As Object, e As EventArgs) Handles txtEnableStaturary.Text_Change
        If Me.txtEnableStaturary.TextBox1.Text = "Y" Then
            Me.cmdFontStyle6.Visible = True
            Me.txtStaturaryDetails.Visible = True
        ElseIf txtEnableStaturary.TextBox1.Text = "N" Then
            Me.cmdFontStyle6.Visible = False
            Me.txtStaturaryDetails.Visible = False
        End If
    End Sub

    Private Sub txtEnableDesc1_Text_Change(sender As Object, e As EventArgs) Handles txtEnableDesc1.Text_Change
        If Me.txtEnableDesc1.TextBox1.Text = "Y" Then
            Me.cmdFontStyle7.Visible = True
            Me.txtCompanyDes1.Visible = True
        ElseIf txtEnableDesc1.TextBox1.Text = "N" Then
            Me.cmdFontStyle7.Visible = False
            Me.txtCompanyDes1.Visible = False
        End If
    End Sub

    Private Sub txtEnableAdd2_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAdd2.Text_Change
        If Me.txtEnableAdd2.TextBox1.Text = "Y" Then
            Me.cmdFontStyle4.Visible = True
            Me.txtAdd2.Visible = True
        ElseIf txtEnableAdd2.TextBox1.Text = "N" Then
            Me.cmdFontStyle4.Visible = False
            Me.txtAdd2.Visible = False
        End If
    End Sub

    Private Sub txtEnableDesc2_Load(sender As Object, e As EventArgs) Handles txtEnableDesc2.Load

    End Sub

    ''' <summary>
    ''' Same pattern for the second description row and cmdFontStyle8.
    ''' </summary>
    Private Sub txtEnableDesc2_Text_Change(sender As Object, e As EventArgs) Handles txtEnableDesc2.Text_Change
        If Me.txtEnableDesc2.TextBox1.Text = "Y" Then
            Me.cmdFontStyle8.Visible = True
            Me.txtCompanyDes2.Visible = True
        ElseIf txtEnableDesc2.TextBox1.Text = "N" Then
            Me.cmdFontStyle8.Visible = False
            Me.txtCompanyDes2.Visible = False
        End If
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        UpdateDefaultFont()
    End Sub

    ''' <summary>
    ''' Maps a point size from 7 to 24 to a width figure, read from the first table when
    ''' txtLandscape is exactly "N" and from the second for any other text, empty included. P_Size
    ''' is a String compared with Integer cases, so "10" matches Case 10: it gives 97 with the flag
    ''' "N" and 128 otherwise.
    ''' </summary>
    Private Function GetTextSize(ByVal P_Size As String) As Integer
        If txtLandscape.TextBox1.Text = "N" Then
            Select Case P_Size
                Case 7
                    GetTextSize = 136
                Case 8
                    GetTextSize = 120
                Case 9
                    GetTextSize = 111
                Case 10
                    GetTextSize = 97
                Case 11
                    GetTextSize = 86
                Case 12
                    GetTextSize = 82
                Case 13
                    GetTextSize = 77
                Case 14
                    GetTextSize = 67
                Case 15
                    GetTextSize = 64
                Case 16
                    GetTextSize = 62
                Case 17
                    GetTextSize = 55
                Case 18
                    GetTextSize = 53
                Case 19
                    GetTextSize = 51
                Case 20
                    GetTextSize = 49
                Case 21
                    GetTextSize = 47
                Case 22
                    GetTextSize = 44
                Case 23
                    GetTextSize = 42
                Case 24
                    GetTextSize = 41
                ' Size 25 gives 0. So does any size that matches no Case, because a Function's
                ' return variable starts at 0.
                Case 25
                    GetTextSize = 0
            End Select
        Else
            Select Case P_Size
                Case 7
                    GetTextSize = 182
                Case 8
                    GetTextSize = 158
                Case 9
                    GetTextSize = 144
                Case 10
                    GetTextSize = 128
                Case 11
                    GetTextSize = 112
                Case 12
                    GetTextSize = 106
                Case 13
                    GetTextSize = 101
                Case 14
                    GetTextSize = 88
                Case 15
                    GetTextSize = 85
                Case 16
                    GetTextSize = 82
                Case 17
                    GetTextSize = 72
                Case 18
                    GetTextSize = 70
                Case 19
                    GetTextSize = 67
                Case 20
                    GetTextSize = 63
                Case 21
                    GetTextSize = 61
                Case 22
                    GetTextSize = 58
                Case 23
                    GetTextSize = 55
                Case 24
                    GetTextSize = 53
                Case 25
                    GetTextSize = 0
            End Select
        End If
    End Function
    ''' <summary>
    ''' Style names must match exactly, case included. The italic branch matches only the text
    ''' "Itelic", so callers must pass that spelling. Plain or unknown styles give an empty string.
    ''' </summary>
    Private Function OnFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            OnFontSyle = "{BOLD_ON}"
        ElseIf P_Style = "Itelic" Then
            OnFontSyle = "{ITALIC_ON}"
        ElseIf P_Style = "Bold Italic" Then
            OnFontSyle = "{BOLD_ON}{ITALIC_ON}"
        Else
            OnFontSyle = ""
        End If
    End Function

    ''' <summary>
    ''' Mirrors OnFontSyle with the off tags, so OnFontSyle(s) &amp; text &amp; OFFFontSyle(s)
    ''' closes every tag it opened. For "Bold Italic" the result is
    ''' {BOLD_ON}{ITALIC_ON}text{BOLD_OFF}{ITALIC_OFF}.
    ''' </summary>
    Private Function OFFFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            OFFFontSyle = "{BOLD_OFF}"
        ElseIf P_Style = "Itelic" Then
            OFFFontSyle = "{ITALIC_OFF}"
        ElseIf P_Style = "Bold Italic" Then
            OFFFontSyle = "{BOLD_OFF}{ITALIC_OFF}"
        Else
            OFFFontSyle = ""
        End If
    End Function

    ''' <summary>
    ''' Picks the first width limit that holds P_TextWidth and returns three values through the
    ''' ByRef arguments: the Tahoma tag, its size, and the room left under that limit. For a width
    ''' of 90, the test against 80 fails and the test against 96 holds, giving size 10 with
    ''' P_SpaceInItem 6. A width of 0 gives size 12 with 80 to spare.
    ''' </summary>
    Private Sub GetTextFontSize(ByVal P_TextWidth As Integer, ByRef P_FontString As String, ByRef P_SpaceInItem As Integer, ByRef W_FontSize As Integer)
        If P_TextWidth <= 80 Then
            P_FontString = "{FONT_ON,Tahoma,12}"
            P_SpaceInItem = 80 - P_TextWidth
            W_FontSize = 12
        ElseIf P_TextWidth <= 96 Then
            P_FontString = "{FONT_ON,Tahoma,10}"
            P_SpaceInItem = 96 - P_TextWidth
            W_FontSize = 10
        ElseIf P_TextWidth <= 136 Then
            P_FontString = "{FONT_ON,Tahoma,7}"
            P_SpaceInItem = 136 - P_TextWidth
            W_FontSize = 7
        ElseIf P_TextWidth <= 158 Then
            P_FontString = "{FONT_ON,Tahoma,7}"
            P_SpaceInItem = 158 - P_TextWidth
            W_FontSize = 7
        End If
    End Sub
End Class
