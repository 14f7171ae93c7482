' Lets the user design a standard print layout and keeps the form's controls in step with the Y/N
' choices made in it. On load it sizes and colours the form, fills the drop-down lists and their
' defaults, then calls LoadConfigPrint. When FirstTimeInvoiceOpen is set, it also runs the default
' header, default footer and Button5 handlers. After that, each Text_Change or CheckedChanged
' handler reads a "Y" or "N" in its control's TextBox1 and shows, hides, enables or disables the
' controls that belong to that option. The shared FirstTimeActive flag, set on activation, decides
' whether choosing an invoice copy type opens the copy-type editor at once. The key handler maps
' the save, preview and tab-navigation shortcuts onto the same click handlers the buttons use.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only sets the shared FirstTimeActive flag to True on activation; if it is already True,
    ''' nothing changes. txtinvcopytype_Text_Change reads this flag to decide whether to open the
    ''' copy-type editor.
    ''' </summary>
    Private Sub frmStandardPrintDesign2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
        Else
            FirstTimeActive = True
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form first. After that, every other shortcut is ignored while cmdSave is
    ''' disabled, so a read-only layout can't be saved, previewed or tab-stepped from the keyboard.
    ''' Ctrl+S and Alt+S always save. F2 saves only while Button2 is visible. Otherwise F2 moves to
    ''' the next tab and F1 to the previous one, and both stop at the ends. For example, with three
    ''' tabs and index 2 selected, F2 does nothing. Alt+P previews through cmdPreview_Click.
    ''' </summary>
    Private Sub frmStandardPrintDesign2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If cmdSave.Enabled = False Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button2.Visible = True And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 And Me.TabControl1.SelectedIndex < Me.TabControl1.TabCount - 1 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
        End If
        If e.Alt And e.KeyCode = Keys.P Then cmdPreview_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The form fills the screen width and sits 22 pixels from the top. Its height is the screen
    ''' height less 112, so a 768-pixel screen gives a 656-pixel form. The drop-down items and
    ''' default texts are set before LoadConfigPrint runs, so any value it writes replaces these
    ''' defaults rather than being overwritten by them.
    ''' </summary>
    Private Sub frmStandardPrintDesign2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112 : Me.Width = CompInfo.ScreenWidth
        Me.Left = 0 : Me.Top = 22
        KpBackScreen1.Left = 0 : KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        ' Each KpTextBox-style control keeps its choices in ListBox1 and the current value in
        ' TextBox1. The first item of each list is also written as the starting value.
        Me.txtDailyMessageCaption.ListBox1.Items.Add("Line 1")
        Me.txtDailyMessageCaption.ListBox1.Items.Add("Line 2")
        Me.txtDailyMessageCaption.ListBox1.Items.Add("Both")
        Me.txtDailyMessageCaption.TextBox1.Text = "Line 1"
        Me.txtPrintSummary.ListBox1.Items.Add("Not Required")
        Me.txtPrintSummary.ListBox1.Items.Add("With HSN")
        Me.txtPrintSummary.ListBox1.Items.Add("Without HSN")
        Me.txtPrintSummary.ListBox1.Items.Add("With HSN Main Qty")
        Me.txtPrintSummary.ListBox1.Items.Add("With HSN Alt Qty")
        Me.txtPrintSummary.ListBox1.Items.Add("Single Line")
        Me.txtPrintSummary.TextBox1.Text = "Not Required"
        Me.txtTopCenterHeading.ListBox1.Items.Add("Auto")
        Me.txtTopCenterHeading.ListBox1.Items.Add("Invoice Heading")
        Me.txtTopCenterHeading.ListBox1.Items.Add("None")
        Me.txtTopCenterHeading.ListBox1.Items.Add("Fixed Text")
        Me.txtTopCenterHeading.TextBox1.Text = "Auto"
        Me.txtTopCenterHeading.ListBox1.Text = "Auto"
        ' 136 is placed in lblTotalWidth as the starting total width before any saved
        ' configuration is loaded.
        lblTotalWidth.Text = "136"
        LoadConfigPrint()
        ' When FirstTimeInvoiceOpen is set, the default header, default footer and Button5
        ' handlers run straight after the configuration loads. They are given the load's sender
        ' and arguments.
        If FirstTimeInvoiceOpen = True Then
            Call CmdDefHeader_Click(sender, e)
            Call CmdDefFooter_Click(sender, e)
            Call Button5_Click_1(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Switches the top-left heading group on or off as one unit. Exactly "Y" enables it and shows
    ''' txtTopLeftCaption; any other text disables the group and hides the caption.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If EnableTopLeft.TextBox1.Text = "Y" Then
            KpGroup2.Enabled = True : Label1.Enabled = True : Label2.Enabled = True : txtTopLeftCaption.Visible = True
        Else
            KpGroup2.Enabled = False : Label1.Enabled = False : Label2.Enabled = False : txtTopLeftCaption.Visible = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The single-line If applies all four assignments conditionally. "Y" enables KpGroup4 and
        ' shows txtFixedTax; anything else disables and hides them.
        If EnableTopCenter.TextBox1.Text = "Y" Then KpGroup4.Enabled = True : txtFixedTax.Visible = True Else KpGroup4.Enabled = False : txtFixedTax.Visible = False
    End Sub

    ''' <summary>
    ''' Same pattern for the top-right block. Exactly "Y" enables KpGroup3 and Label3 and shows
    ''' txtInvcopytype; anything else reverses this.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If EnableTopRight.TextBox1.Text = "Y" Then
            KpGroup3.Enabled = True : Label3.Enabled = True : txtInvcopytype.Visible = True
        Else
            KpGroup3.Enabled = False : Label3.Enabled = False : txtInvcopytype.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' "N" hides the copy-type button and stops. "Y" always shows the button, but it opens the
    ''' copy-type editor through cmdCopyType_Click only once FirstTimeActive is True. While the flag
    ''' is False, loading a saved "Y" only shows the button. Any other text leaves the button as it
    ''' was.
    ''' </summary>
    Private Sub txtinvcopytype_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvcopytype.Text_Change
        If txtInvcopytype.TextBox1.Text = "N" Then cmdCopyType.Visible = False : Exit Sub
        If txtInvcopytype.TextBox1.Text = "Y" And FirstTimeActive = True Then
            cmdCopyType.Visible = True
            Call cmdCopyType_Click(sender, e)
        ElseIf txtInvcopytype.TextBox1.Text = "Y" And FirstTimeActive = False Then
            cmdCopyType.Visible = True
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the three footer declaration lines with their font-style buttons, and enables
    ''' KpGroup13, only when CheckBoxDeclartion holds "Y". Otherwise all of them are hidden and the
    ''' group is disabled.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckBoxDeclartion.TextBox1.Text = "Y" Then
            KpGroup13.Enabled = True : txtFooterDec1.Visible = True : cmdFontStyle10.Visible = True
            txtFooterDec2.Visible = True : cmdFontStyle11.Visible = True : txtFooterDec3.Visible = True : cmdFontStyle12.Visible = True
        Else
            KpGroup13.Enabled = False : txtFooterDec1.Visible = False : cmdFontStyle10.Visible = False
            txtFooterDec2.Visible = False : cmdFontStyle11.Visible = False : txtFooterDec3.Visible = False : cmdFontStyle12.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the two bank-detail footer lines and their font buttons, driven by
    ''' CheckBoxBank.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckBoxBank.TextBox1.Text = "Y" Then
            KpGroup14.Enabled = True : txtFooterBank1.Visible = True : cmdFontStyle13.Visible = True
            txtFooterBank2.Visible = True : cmdFontStyle14.Visible = True
        Else
            KpGroup14.Enabled = False : txtFooterBank1.Visible = False : cmdFontStyle13.Visible = False
            txtFooterBank2.Visible = False : cmdFontStyle14.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the six terms-and-conditions footer lines and their font buttons, driven by
    ''' CheckBoxTermsCondition.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckBoxTermsCondition.TextBox1.Text = "Y" Then
            KpGroup15.Enabled = True : txtFooterTerms1.Visible = True : cmdFontStyle15.Visible = True
            txtFooterTerms2.Visible = True : cmdFontStyle16.Visible = True : txtFooterTerms3.Visible = True : cmdFontStyle17.Visible = True : txtFooterTerms4.Visible = True : cmdFontStyle18.Visible = True
            txtFooterTerms5.Visible = True : cmdFontStyle19.Visible = True : txtFooterTerms6.Visible = True : cmdFontStyle20.Visible = True
        Else
            KpGroup15.Enabled = False : txtFooterTerms1.Visible = False : cmdFontStyle15.Visible = False
            txtFooterTerms2.Visible = False : cmdFontStyle16.Visible = False : txtFooterTerms3.Visible = False : cmdFontStyle17.Visible = False : txtFooterTerms4.Visible = False : cmdFontStyle18.Visible = False
            txtFooterTerms5.Visible = False : cmdFontStyle19.Visible = False : txtFooterTerms6.Visible = False : cmdFontStyle20.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the two signatory footer lines and their font buttons, driven by
    ''' CheckBoxSignatory.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckBoxSignatory.TextBox1.Text = "Y" Then
            KpGroup16.Enabled = True : txtFooterSign1.Visible = True : cmdFontStyle21.Visible = True : txtFooterSign2.Visible = True : cmdFontStyle22.Visible = True
        Else
            KpGroup16.Enabled = False : txtFooterSign1.Visible = False : cmdFontStyle21.Visible = False : txtFooterSign2.Visible = False : cmdFontStyle22.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the left logo's path box, browse button, height and width boxes and their
    ''' labels. Only "Y" and "N" act; any other text leaves the current visibility unchanged.
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopLogoLeft.Text_Change
        If txtTopLogoLeft.TextBox1.Text = "N" Then
            txtLogoPath1.Visible = False : cmdLogoBrowse1.Visible = False : Label96.Visible = False : txtHeightLogo1.Visible = False : Label95.Visible = False : Label94.Visible = False : txtWidthLogo1.Visible = False : Label93.Visible = False
        ElseIf txtTopLogoLeft.TextBox1.Text = "Y" Then
            txtLogoPath1.Visible = True : cmdLogoBrowse1.Visible = True : Label96.Visible = True : txtHeightLogo1.Visible = True : Label95.Visible = True : Label94.Visible = True : txtWidthLogo1.Visible = True : Label93.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the left-logo handler for the right logo's path, browse, height and width
    ''' controls. Text other than "Y" or "N" changes nothing.
    ''' </summary>
    Private Sub KpTextBox4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopRightLogo.Text_Change
        If txtTopRightLogo.TextBox1.Text = "N" Then
            txtLogoPath2.Visible = False : cmdLogoBrowse2.Visible = False : Label101.Visible = False : txtHeightLogo2.Visible = False : Label100.Visible = False : Label99.Visible = False : txtWidthLogo2.Visible = False : Label98.Visible = False
        ElseIf txtTopRightLogo.TextBox1.Text = "Y" Then
            txtLogoPath2.Visible = True : cmdLogoBrowse2.Visible = True : Label101.Visible = True : txtHeightLogo2.Visible = True : Label100.Visible = True : Label99.Visible = True : txtWidthLogo2.Visible = True : Label98.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' "Y" means the stationery is pre-printed. It hides the company name, address, mobile,
    ''' statutory and description lines, with their enable boxes and font buttons, and shows only
    ''' the line-skip count. "N" shows those lines again, hides the line-skip entry and resets it to
    ''' "0". Any other value leaves the controls as they are.
    ''' </summary>
    Private Sub KpTextBox10_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrePrinted.Text_Change
        If txtPrePrinted.TextBox1.Text = "Y" Then
            Label104.Visible = True : txtNoLineSkip.Visible = True : KpGroup5.Visible = False : Label105.Visible = False : txtCompanyName.Visible = False : cmdFontStyle2.Visible = False : Label106.Visible = False : txtAdd1.Visible = False : cmdFontStyle3.Visible = False : Label107.Visible = False : txtAdd2.Visible = False : cmdFontStyle4.Visible = False : Label108.Visible = False : txtMobile.Visible = False : cmdFontStyle5.Visible = False : Label109.Visible = False : txtStaturaryDetails.Visible = False : cmdFontStyle6.Visible = False : Label110.Visible = False : txtCompanyDes1.Visible = False : cmdFontStyle7.Visible = False : Label111.Visible = False : txtCompanyDes2.Visible = False : cmdFontStyle8.Visible = False
            txtEnableAdd1.Visible = False : txtEnableAdd2.Visible = False : txtEnableMobile.Visible = False : txtEnableStaturary.Visible = False : txtEnableDesc1.Visible = False : txtEnableDesc2.Visible = False
        ElseIf txtPrePrinted.TextBox1.Text = "N" Then
            Label104.Visible = False : txtNoLineSkip.Visible = False : KpGroup5.Visible = True : Label105.Visible = True : txtCompanyName.Visible = True : cmdFontStyle2.Visible = True : Label106.Visible = True : txtAdd1.Visible = True : cmdFontStyle3.Visible = True : Label107.Visible = True : txtAdd2.Visible = True : cmdFontStyle4.Visible = True : Label108.Visible = True : txtMobile.Visible = True : cmdFontStyle5.Visible = True : Label109.Visible = True : txtStaturaryDetails.Visible = True : cmdFontStyle6.Visible = True : Label110.Visible = True : txtCompanyDes1.Visible = True : cmdFontStyle7.Visible = True : Label111.Visible = True : txtCompanyDes2.Visible = True : cmdFontStyle8.Visible = True
            txtEnableAdd1.Visible = True : txtEnableAdd2.Visible = True : txtEnableMobile.Visible = True : txtEnableStaturary.Visible = True : txtEnableDesc1.Visible = True : txtEnableDesc2.Visible = True
            txtNoLineSkip.TextBox1.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' The summary style list is shown only while the tax summary option is "Y" and hidden on "N".
    ''' Its selected value is not cleared when it is hidden.
    ''' </summary>
    Private Sub KpTextBox85_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxSummary.Text_Change
        If txtTaxSummary.TextBox1.Text = "Y" Then
            txtPrintSummary.Visible = True
        ElseIf txtTaxSummary.TextBox1.Text = "N" Then
            txtPrintSummary.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the count of footer logos and its two labels when the bottom-logo option is "Y" and
    ''' hides them on "N". Other text changes nothing.
    ''' </summary>
    Private Sub KpTextBox110_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogoBottom.Text_Change
        If txtLogoBottom.TextBox1.Text = "Y" Then
            Label63.Visible = True : txtFooterNoOfLogo.Visible = True : Label64.Visible = True
        ElseIf txtLogoBottom.TextBox1.Text = "N" Then
            Label63.Visible = False : txtFooterNoOfLogo.Visible = False : Label64.Visible = False
        End If
    End Sub
End Class
