' Handles the runtime behaviour of a print-layout settings form. At load it sizes the window to
' the screen, fills the option lists and calls LoadConfigPrint, and on a first invoice open it
' also runs the default header, footer and font button handlers. Most of the other handlers react
' to Y/N text changes in the custom input boxes by showing or hiding the fields that depend on
' them, so the visible layout follows each flag whenever its text changes. FirstTimeActive is
' flipped on the first activation, and the copy-type handler uses it to react differently before
' and after that point. The font-style buttons each open a shared modal dialog keyed by a
' FontTypeID, then call getTexMaxLength and move focus on, while the keyboard handler maps Escape,
' save, preview and tab-paging keys.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CybeVia.My.Resources

Partial Public Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FirstTimeActive is only ever set to True here, never reset, so it stays False until the form
    ''' has first been activated. Values loaded before then are told apart from later user edits.
    ''' </summary>
    ''' <summary>
    ''' Lays out the form and its lists as frmStandardPrintDesign2 does, then shows the stored
    ''' setting (LoadConfigPrint); a first invoice open takes the default header, footer and fonts.
    ''' </summary>
    Private Sub frmStandardPrintDesign_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        ' Height leaves 112 pixels of the screen unused and Top starts 22 pixels down; on a
        ' 768-pixel-high screen the form is 656 high and spans rows 22 to 678, while the width
        ' always equals the full screen width.
        Me.Height = CompInfo.ScreenHeight - 112 : Me.Width = CompInfo.ScreenWidth
        Me.Left = 0 : Me.Top = 22
        KpBackScreen1.Left = 0 : KpBackScreen1.Top = 0
        ' The top and bottom bands share one blue, while the side panel, the background and the
        ' form itself share one pale tint, so all the light areas match.
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        ' Option lists are filled and a first choice is shown before LoadConfigPrint runs, so
        ' these values are only fallbacks; any value that call writes into the same boxes replaces
        ' them.
        txtDailyMessageCaption.ListBox1.Items.AddRange(New Object() {"Line 1", "Line 2", "Both"})
        txtDailyMessageCaption.TextBox1.Text = "Line 1"
        ' Six summary styles are offered; the list only becomes visible when the tax summary flag
        ' is Y, through the txtTaxSummary handler further down.
        txtPrintSummary.ListBox1.Items.AddRange(New Object() {"Not Required", "With HSN", "Without HSN", "With HSN Main Qty", "With HSN Alt Qty", "Single Line"})
        txtPrintSummary.TextBox1.Text = "Not Required"
        txtTopCenterHeading.ListBox1.Items.AddRange(New Object() {"Auto", "Invoice Heading", "None", "Fixed Text"})
        txtTopCenterHeading.TextBox1.Text = "Auto"
        ' The heading choice is set on both the text box and its list so that the two start out in
        ' agreement.
        txtTopCenterHeading.ListBox1.Text = "Auto"
        ' Starts at a fixed value; nothing in this file changes it afterwards.
        lblTotalWidth.Text = "136"
        LoadConfigPrint()
        ' The three default handlers run only on a first invoice open and only after
        ' LoadConfigPrint, so anything they set lands on top of the loaded setting. They are
        ' called directly and receive Load's own sender and arguments.
        If FirstTimeInvoiceOpen = True Then
            Call CmdDefHeader_Click(sender, e)
            Call CmdDefFooter_Click(sender, e)
            Call Button5_Click_1(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs every time the form is activated, but the True branch is empty, so only the first
    ''' activation changes anything.
    ''' </summary>
    Private Sub frmStandardPrintDesign_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
        Else
            FirstTimeActive = True
        End If
    End Sub

    Private Sub frmStandardPrintDesign_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape is tested before the save guard, so it closes the form even when saving is
        ' disabled.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        ' While cmdSave is disabled, every shortcut below is ignored, including tab paging and
        ' preview.
        If Not cmdSave.Enabled Then
            Exit Sub
        End If
        ' Ctrl+S and Alt+S always save once past the guard. F2 saves only when Button2 is visible;
        ' otherwise it falls through to the paging branch. The cmdSave test inside the F2
        ' condition is already true here because of the guard above.
        If (e.KeyCode = Windows.Forms.Keys.S And e.Control) Or (e.KeyCode = Windows.Forms.Keys.S And e.Alt) Or (e.KeyCode = Windows.Forms.Keys.F2 And Me.Button2.Visible = True And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Windows.Forms.Keys.F2 And Me.TabControl1.SelectedIndex < Me.TabControl1.TabCount - 1 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Windows.Forms.Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
        End If
        ' Tested on its own after the save and paging chain, so whichever of those branches ran
        ' has no effect on it; it still sits behind the cmdSave guard.
        If (e.Alt And e.KeyCode = Keys.P) Then
            cmdPreview_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Only the exact texts N and Y act here; any other text leaves the button as it is. A Y that
    ''' arrives before the first activation, such as one written during Load, only shows the button,
    ''' while a Y set afterwards also opens the copy-type dialog at once.
    ''' </summary>
    Private Sub txtinvcopytype_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtInvcopytype.Text_Change
        If txtInvcopytype.TextBox1.Text = "N" Then
            Me.cmdCopyType.Visible = False
        ElseIf txtInvcopytype.TextBox1.Text = "Y" And FirstTimeActive = True Then
            Me.cmdCopyType.Visible = True
            ' Called directly with this handler's sender and e, so the dialog opens just as if the
            ' button had been clicked.
            cmdCopyType_Click(sender, e)
        ElseIf txtInvcopytype.TextBox1.Text = "Y" And FirstTimeActive = False Then
            Me.cmdCopyType.Visible = True
        End If
    End Sub

    Private Sub KpTextBox3_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtTopLogoLeft.Text_Change
        ' Y shows and N hides the path box, browse button, height and width boxes and their four
        ' labels for the top-left logo; any other text leaves them unchanged.
        If txtTopLogoLeft.TextBox1.Text = "N" Then
            Me.txtLogoPath1.Visible = False
            Me.cmdLogoBrowse1.Visible = False
            Me.Label96.Visible = False
            Me.txtHeightLogo1.Visible = False
            Me.Label95.Visible = False
            Me.Label94.Visible = False
            Me.txtWidthLogo1.Visible = False
            Me.Label93.Visible = False
        ElseIf txtTopLogoLeft.TextBox1.Text = "Y" Then
            Me.txtLogoPath1.Visible = True
            Me.cmdLogoBrowse1.Visible = True
            Me.Label96.Visible = True
            Me.txtHeightLogo1.Visible = True
            Me.Label95.Visible = True
            Me.Label94.Visible = True
            Me.txtWidthLogo1.Visible = True
            Me.Label93.Visible = True
        End If
    End Sub

    Private Sub KpTextBox4_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtTopRightLogo.Text_Change
        ' Same rule as the top-left logo, applied to the second logo's path, browse button, size
        ' boxes and labels.
        If txtTopRightLogo.TextBox1.Text = "N" Then
            Me.txtLogoPath2.Visible = False
            Me.cmdLogoBrowse2.Visible = False
            Me.Label101.Visible = False
            Me.txtHeightLogo2.Visible = False
            Me.Label100.Visible = False
            Me.Label99.Visible = False
            Me.txtWidthLogo2.Visible = False
            Me.Label98.Visible = False
        ElseIf txtTopRightLogo.TextBox1.Text = "Y" Then
            Me.txtLogoPath2.Visible = True
            Me.cmdLogoBrowse2.Visible = True
            Me.Label101.Visible = True
            Me.txtHeightLogo2.Visible = True
            Me.Label100.Visible = True
            Me.Label99.Visible = True
            Me.txtWidthLogo2.Visible = True
            Me.Label98.Visible = True
        End If
    End Sub

    Private Sub KpTextBox10_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtPrePrinted.Text_Change
        ' Y and N swap two sets of fields. Y shows the line-skip count and hides the company name,
        ' both address lines, mobile, statutory and both description rows, together with their
        ' font buttons and enable boxes; N does the reverse.
        If txtPrePrinted.TextBox1.Text = "Y" Then
            Me.Label104.Visible = True
            Me.txtNoLineSkip.Visible = True

            Me.KpGroup5.Visible = False
            Me.Label105.Visible = False
            Me.txtCompanyName.Visible = False
            Me.cmdFontStyle2.Visible = False
            Me.Label106.Visible = False
            Me.txtAdd1.Visible = False
            Me.cmdFontStyle3.Visible = False
            Me.Label107.Visible = False
            Me.txtAdd2.Visible = False
            Me.cmdFontStyle4.Visible = False
            Me.Label108.Visible = False
            Me.txtMobile.Visible = False
            Me.cmdFontStyle5.Visible = False
            Me.Label109.Visible = False
            Me.txtStaturaryDetails.Visible = False
            Me.cmdFontStyle6.Visible = False
            Me.Label110.Visible = False
            Me.txtCompanyDes1.Visible = False
            Me.cmdFontStyle7.Visible = False
            Me.Label111.Visible = False
            Me.txtCompanyDes2.Visible = False
            Me.cmdFontStyle8.Visible = False
            Me.txtEnableAdd1.Visible = False
            Me.txtEnableAdd2.Visible = False
            Me.txtEnableMobile.Visible = False
            Me.txtEnableStaturary.Visible = False
            Me.txtEnableDesc1.Visible = False
            Me.txtEnableDesc2.Visible = False

        ElseIf txtPrePrinted.TextBox1.Text = "N" Then
            Me.Label104.Visible = False
            Me.txtNoLineSkip.Visible = False

            Me.KpGroup5.Visible = True
            Me.Label105.Visible = True
            Me.txtCompanyName.Visible = True
            Me.cmdFontStyle2.Visible = True
            Me.Label106.Visible = True
            Me.txtAdd1.Visible = True
            Me.cmdFontStyle3.Visible = True
            Me.Label107.Visible = True
            Me.txtAdd2.Visible = True
            Me.cmdFontStyle4.Visible = True
            Me.Label108.Visible = True
            Me.txtMobile.Visible = True
            Me.cmdFontStyle5.Visible = True
            Me.Label109.Visible = True
            Me.txtStaturaryDetails.Visible = True
            Me.cmdFontStyle6.Visible = True
            Me.Label110.Visible = True
            Me.txtCompanyDes1.Visible = True
            Me.cmdFontStyle7.Visible = True
            Me.Label111.Visible = True
            Me.txtCompanyDes2.Visible = True
            Me.cmdFontStyle8.Visible = True
            Me.txtEnableAdd1.Visible = True
            Me.txtEnableAdd2.Visible = True
            Me.txtEnableMobile.Visible = True
            Me.txtEnableStaturary.Visible = True
            Me.txtEnableDesc1.Visible = True
            Me.txtEnableDesc2.Visible = True

            txtNoLineSkip.TextBox1.Text = "0"
        End If
    End Sub

    Private Sub KpTextBox135_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtInvDueDate.Text_Change
        ' Y shows the due-date list and N hides it; other text changes nothing.
        If txtInvDueDate.TextBox1.Text = "Y" Then
            Me.txtListDueDate.Visible = True
        ElseIf txtInvDueDate.TextBox1.Text = "N" Then
            Me.txtListDueDate.Visible = False
        End If
    End Sub

    Private Sub KpTextBox85_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtTaxSummary.Text_Change
        ' The summary style list is only visible while the tax summary flag is Y.
        If txtTaxSummary.TextBox1.Text = "Y" Then
            Me.txtPrintSummary.Visible = True
        ElseIf txtTaxSummary.TextBox1.Text = "N" Then
            Me.txtPrintSummary.Visible = False
        End If
    End Sub

    Private Sub KpTextBox110_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtLogoBottom.Text_Change
        ' Y shows the footer logo count and its two labels; N hides them but does not change the
        ' count or the logo rows it controls.
        If txtLogoBottom.TextBox1.Text = "Y" Then
            Me.Label63.Visible = True
            Me.txtFooterNoOfLogo.Visible = True
            Me.Label64.Visible = True
        ElseIf txtLogoBottom.TextBox1.Text = "N" Then
            Me.Label63.Visible = False
            Me.txtFooterNoOfLogo.Visible = False
            Me.Label64.Visible = False
        End If
    End Sub

    Private Sub KpTextBox111_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtFooterNoOfLogo.Text_Change
        ' Counts above 5 are rewritten as 5. Val reads the leading number, so 7 or 12 become 5,
        ' while any text that Val reads as 5 or less is left as typed.
        If Val(txtFooterNoOfLogo.TextBox1.Text) > 5 Then
            txtFooterNoOfLogo.TextBox1.Text = "5"
        End If
        ' Only the exact strings 0 to 5 pick a branch; text such as 05, -1 or an empty box matches
        ' none and leaves every row as it was. This branch hides every path, browse, size, Top and
        ' Left control for all five rows.
        If txtFooterNoOfLogo.TextBox1.Text = "0" Then
            Me.Label65.Visible = False
            Me.txtFooterLogoPath1.Visible = False
            Me.Button13.Visible = False
            Me.Label67.Visible = False
            Me.txtFooterLogoHeight1.Visible = False
            Me.Label66.Visible = False
            Me.Label69.Visible = False
            Me.txtFooterLogoWidth1.Visible = False
            Me.Label68.Visible = False

            Me.Label74.Visible = False
            Me.txtFooterLogoPath2.Visible = False
            Me.Button14.Visible = False
            Me.Label48.Visible = False
            Me.txtFooterLogoHeight2.Visible = False
            Me.Label41.Visible = False
            Me.Label71.Visible = False
            Me.txtFooterLogoWidth2.Visible = False
            Me.Label70.Visible = False

            Me.Label79.Visible = False
            Me.txtFooterLogoPath3.Visible = False
            Me.Button15.Visible = False
            Me.txtFooterLogoTop1.Visible = False
            Me.txtFooterLogoHeight3.Visible = False
            Me.txtFooterLogoTop2.Visible = False
            Me.txtFooterLogoTop3.Visible = False
            Me.txtFooterLogoWidth3.Visible = False
            Me.txtFooterLogoTop4.Visible = False

            Me.Label84.Visible = False
            Me.txtFooterLogoPath4.Visible = False
            Me.Button16.Visible = False
            Me.txtFooterLogoTop5.Visible = False
            Me.txtFooterLogoHeight4.Visible = False
            Me.Label71.Visible = False
            Me.Label70.Visible = False
            Me.txtFooterLogoWidth4.Visible = False
            Me.txtFooterLogoLeft1.Visible = False

            Me.Label89.Visible = False
            Me.txtFooterLogoPath5.Visible = False
            Me.Button17.Visible = False
            Me.txtFooterLogoLeft2.Visible = False
            Me.txtFooterLogoHeight5.Visible = False
            Me.txtFooterLogoLeft3.Visible = False
            Me.txtFooterLogoLeft4.Visible = False
            Me.txtFooterLogoWidth5.Visible = False
            Me.txtFooterLogoLeft5.Visible = False


        ElseIf txtFooterNoOfLogo.TextBox1.Text = "1" Then
            Me.Label65.Visible = True
            Me.txtFooterLogoPath1.Visible = True
            Me.Button13.Visible = True
            Me.Label67.Visible = True
            Me.txtFooterLogoHeight1.Visible = True
            Me.Label66.Visible = True
            Me.Label69.Visible = True
            Me.txtFooterLogoWidth1.Visible = True
            Me.Label68.Visible = True
            ' With one logo, Label48 and Label41 are shown here together with the first row.
            Me.Label48.Visible = True
            Me.Label41.Visible = True
            Me.Label71.Visible = True
            Me.Label70.Visible = True
            Me.txtFooterLogoTop1.Visible = True
            Me.txtFooterLogoLeft1.Visible = True

            Me.Label74.Visible = False
            Me.txtFooterLogoPath2.Visible = False
            Me.Button14.Visible = False
            Me.txtFooterLogoHeight2.Visible = False
            ' Label71 and Label70 were made visible a few lines above; these later lines win, so
            ' with one logo they end hidden.
            Me.Label71.Visible = False
            Me.txtFooterLogoWidth2.Visible = False
            Me.Label70.Visible = False

            Me.Label79.Visible = False
            Me.txtFooterLogoPath3.Visible = False
            Me.Button15.Visible = False
            Me.txtFooterLogoHeight3.Visible = False
            Me.txtFooterLogoWidth3.Visible = False

            Me.Label84.Visible = False
            Me.txtFooterLogoPath4.Visible = False
            Me.Button16.Visible = False
            Me.txtFooterLogoTop3.Visible = False
            Me.txtFooterLogoHeight4.Visible = False
            Me.txtFooterLogoTop2.Visible = False
            Me.txtFooterLogoTop3.Visible = False
            Me.txtFooterLogoWidth4.Visible = False
            Me.txtFooterLogoTop4.Visible = False

            Me.Label89.Visible = False
            Me.txtFooterLogoPath5.Visible = False
            Me.Button17.Visible = False
            Me.txtFooterLogoTop5.Visible = False
            Me.txtFooterLogoHeight5.Visible = False
            Me.txtFooterLogoLeft2.Visible = False
            Me.txtFooterLogoLeft3.Visible = False
            Me.txtFooterLogoWidth5.Visible = False
            Me.txtFooterLogoLeft4.Visible = False
            Me.txtFooterLogoLeft5.Visible = False


        ElseIf txtFooterNoOfLogo.TextBox1.Text = "2" Then
            Me.Label65.Visible = True
            Me.txtFooterLogoPath1.Visible = True
            Me.Button13.Visible = True
            Me.Label67.Visible = True
            Me.txtFooterLogoHeight1.Visible = True
            Me.Label66.Visible = True
            Me.Label69.Visible = True
            Me.txtFooterLogoWidth1.Visible = True
            Me.Label68.Visible = True

            Me.Label74.Visible = True
            Me.txtFooterLogoPath2.Visible = True
            Me.Button14.Visible = True
            Me.Label48.Visible = True
            Me.txtFooterLogoHeight2.Visible = True
            Me.Label41.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoWidth2.Visible = True
            Me.Label70.Visible = True

            Me.Label79.Visible = False
            Me.txtFooterLogoPath3.Visible = False
            Me.Button15.Visible = False
            Me.Label71.Visible = True
            Me.txtFooterLogoHeight3.Visible = False
            Me.Label70.Visible = True
            Me.txtFooterLogoTop1.Visible = True
            Me.txtFooterLogoWidth3.Visible = False
            Me.txtFooterLogoTop2.Visible = True

            Me.Label84.Visible = False
            Me.txtFooterLogoPath4.Visible = False
            Me.Button16.Visible = False
            Me.txtFooterLogoLeft1.Visible = True
            Me.txtFooterLogoHeight4.Visible = False
            Me.txtFooterLogoLeft2.Visible = True
            Me.txtFooterLogoTop3.Visible = False
            Me.txtFooterLogoWidth4.Visible = False
            Me.txtFooterLogoTop4.Visible = False

            Me.Label89.Visible = False
            Me.txtFooterLogoPath5.Visible = False
            Me.Button17.Visible = False
            Me.txtFooterLogoTop5.Visible = False
            Me.txtFooterLogoHeight5.Visible = False
            Me.txtFooterLogoLeft3.Visible = False
            Me.txtFooterLogoLeft4.Visible = False
            Me.txtFooterLogoWidth5.Visible = False
            Me.txtFooterLogoLeft5.Visible = False


        ElseIf txtFooterNoOfLogo.TextBox1.Text = "3" Then
            Me.Label65.Visible = True
            Me.txtFooterLogoPath1.Visible = True
            Me.Button13.Visible = True
            Me.Label67.Visible = True
            Me.txtFooterLogoHeight1.Visible = True
            Me.Label66.Visible = True
            Me.Label69.Visible = True
            Me.txtFooterLogoWidth1.Visible = True
            Me.Label68.Visible = True

            Me.Label74.Visible = True
            Me.txtFooterLogoPath2.Visible = True
            Me.Button14.Visible = True
            Me.Label48.Visible = True
            Me.txtFooterLogoHeight2.Visible = True
            Me.Label41.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoWidth2.Visible = True
            Me.Label70.Visible = True

            Me.Label79.Visible = True
            Me.txtFooterLogoPath3.Visible = True
            Me.Button15.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoHeight3.Visible = True
            Me.Label70.Visible = True
            Me.txtFooterLogoTop1.Visible = True
            Me.txtFooterLogoWidth3.Visible = True
            Me.txtFooterLogoTop2.Visible = True

            Me.Label84.Visible = False
            Me.txtFooterLogoPath4.Visible = False
            Me.Button16.Visible = False
            Me.txtFooterLogoTop3.Visible = True
            Me.txtFooterLogoHeight4.Visible = False
            Me.txtFooterLogoLeft1.Visible = True
            Me.txtFooterLogoLeft2.Visible = True
            Me.txtFooterLogoWidth4.Visible = False
            Me.txtFooterLogoLeft3.Visible = True

            Me.Label89.Visible = False
            Me.txtFooterLogoPath5.Visible = False
            Me.Button17.Visible = False
            Me.txtFooterLogoTop4.Visible = False
            Me.txtFooterLogoHeight5.Visible = False
            Me.txtFooterLogoTop5.Visible = False
            Me.txtFooterLogoLeft4.Visible = False
            Me.txtFooterLogoWidth5.Visible = False
            Me.txtFooterLogoLeft5.Visible = False


        ElseIf txtFooterNoOfLogo.TextBox1.Text = "4" Then
            Me.Label65.Visible = True
            Me.txtFooterLogoPath1.Visible = True
            Me.Button13.Visible = True
            Me.Label67.Visible = True
            Me.txtFooterLogoHeight1.Visible = True
            Me.Label66.Visible = True
            Me.Label69.Visible = True
            Me.txtFooterLogoWidth1.Visible = True
            Me.Label68.Visible = True

            Me.Label74.Visible = True
            Me.txtFooterLogoPath2.Visible = True
            Me.Button14.Visible = True
            Me.Label48.Visible = True
            Me.txtFooterLogoHeight2.Visible = True
            Me.Label41.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoWidth2.Visible = True
            Me.Label70.Visible = True

            Me.Label79.Visible = True
            Me.txtFooterLogoPath3.Visible = True
            Me.Button15.Visible = True
            Me.txtFooterLogoTop1.Visible = True
            Me.txtFooterLogoHeight3.Visible = True
            Me.txtFooterLogoTop2.Visible = True
            Me.txtFooterLogoTop3.Visible = True
            Me.txtFooterLogoWidth3.Visible = True
            Me.txtFooterLogoTop4.Visible = True

            Me.Label84.Visible = True
            Me.txtFooterLogoPath4.Visible = True
            Me.Button16.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoHeight4.Visible = True
            Me.Label70.Visible = True
            Me.txtFooterLogoLeft1.Visible = True
            Me.txtFooterLogoWidth4.Visible = True
            Me.txtFooterLogoLeft2.Visible = True

            Me.Label89.Visible = False
            Me.txtFooterLogoPath5.Visible = False
            Me.Button17.Visible = False
            Me.txtFooterLogoLeft3.Visible = True
            Me.txtFooterLogoHeight5.Visible = False
            Me.txtFooterLogoLeft4.Visible = True
            Me.txtFooterLogoTop5.Visible = False
            Me.txtFooterLogoWidth5.Visible = False
            Me.txtFooterLogoLeft5.Visible = False

        ElseIf txtFooterNoOfLogo.TextBox1.Text = "5" Then
            Me.Label65.Visible = True
            Me.txtFooterLogoPath1.Visible = True
            Me.Button13.Visible = True
            Me.Label67.Visible = True
            Me.txtFooterLogoHeight1.Visible = True
            Me.Label66.Visible = True
            Me.Label69.Visible = True
            Me.txtFooterLogoWidth1.Visible = True
            Me.Label68.Visible = True

            Me.Label74.Visible = True
            Me.txtFooterLogoPath2.Visible = True
            Me.Button14.Visible = True
            Me.Label48.Visible = True
            Me.txtFooterLogoHeight2.Visible = True
            Me.Label41.Visible = True
            Me.Label71.Visible = True
            Me.txtFooterLogoWidth2.Visible = True
            Me.Label70.Visible = True

            Me.Label79.Visible = True
            Me.txtFooterLogoPath3.Visible = True
            Me.Button15.Visible = True
            Me.txtFooterLogoTop1.Visible = True
            Me.txtFooterLogoHeight3.Visible = True
            Me.txtFooterLogoTop2.Visible = True
            Me.txtFooterLogoTop3.Visible = True
            Me.txtFooterLogoWidth3.Visible = True
            Me.txtFooterLogoTop4.Visible = True

            Me.Label84.Visible = True
            Me.txtFooterLogoPath4.Visible = True
            Me.Button16.Visible = True
            Me.txtFooterLogoTop5.Visible = True
            Me.txtFooterLogoHeight4.Visible = True
            Me.Label71.Visible = True
            Me.Label70.Visible = True
            Me.txtFooterLogoWidth4.Visible = True
            Me.txtFooterLogoLeft1.Visible = True

            Me.Label89.Visible = True
            Me.txtFooterLogoPath5.Visible = True
            Me.Button17.Visible = True
            Me.txtFooterLogoLeft2.Visible = True
            Me.txtFooterLogoHeight5.Visible = True
            Me.txtFooterLogoLeft3.Visible = True
            Me.txtFooterLogoLeft4.Visible = True
            Me.txtFooterLogoWidth5.Visible = True
            Me.txtFooterLogoLeft5.Visible = True
        End If
    End Sub

    Private Sub KpTextBox109_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtDailyMessage.Text_Change
        ' Y shows the caption list, whose choices and starting value are set in Load; N hides it.
        If txtDailyMessage.TextBox1.Text = "Y" Then
            Me.txtDailyMessageCaption.Visible = True
        ElseIf txtDailyMessage.TextBox1.Text = "N" Then
            Me.txtDailyMessageCaption.Visible = False
        End If
    End Sub

    Private Sub KpTextBox92_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtWaterMark.Text_Change
        ' Y shows the watermark text, its font button and its style box; N hides all three, and
        ' other text leaves them unchanged.
        If txtWaterMark.TextBox1.Text = "Y" Then
            Me.txtPrintWaterMarkup.Visible = True
            Me.cmdFontStyle9.Visible = True
            Me.txtWaterMarkupStyle.Visible = True
        ElseIf txtWaterMark.TextBox1.Text = "N" Then
            Me.txtPrintWaterMarkup.Visible = False
            Me.cmdFontStyle9.Visible = False
            Me.txtWaterMarkupStyle.Visible = False
        End If
    End Sub

    Private Sub cmdCopyType_Click(sender As System.Object, e As System.EventArgs) Handles cmdCopyType.Click
        ' ModMasterCode is passed to the dialog before it opens. ShowDialog blocks until the
        ' dialog closes, and disposing the default instance means the next open starts from a
        ' fresh form, so the code has to be set again each time.
        frmInvoiceCopyType.ModMasterCode = ModMasterCode
        frmInvoiceCopyType.ShowDialog(Me)
        frmInvoiceCopyType.Dispose()
        ' Focus moves to cmdFontStyle1 only after the dialog has closed.
        cmdFontStyle1.Focus()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle2.Click
        ' Each font-style button follows one pattern: set FontTypeID to the button's number (2 for
        ' cmdFontStyle2), pass ModMasterCode, show the shared dialog modally, dispose it, call
        ' getTexMaxLength, then focus the next row's enable box. Both values must be set before
        ' ShowDialog, because after Dispose the next access to the default instance creates a new
        ' form.
        frmFontStyle.FontTypeID = 2
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        ' getTexMaxLength runs only once the modal dialog has closed.
        getTexMaxLength()
        txtEnableAdd1.Focus()
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle3.Click
        ' Same pattern with FontTypeID 3; afterwards focus moves to the second address line's
        ' enable box.
        frmFontStyle.FontTypeID = 3
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableAdd2.Focus()
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle4.Click
        ' FontTypeID 4; afterwards focus moves to the mobile row's enable box.
        frmFontStyle.FontTypeID = 4
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableMobile.Focus()
    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle5.Click
        ' FontTypeID 5; afterwards focus moves to the statutory row's enable box.
        frmFontStyle.FontTypeID = 5
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableStaturary.Focus()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle6.Click
        ' FontTypeID 6; afterwards focus moves to the first description row's enable box.
        frmFontStyle.FontTypeID = 6
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableDesc1.Focus()
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles cmdFontStyle7.Click
        ' FontTypeID 7; afterwards focus moves to the second description row's enable box, so
        ' keyboard entry continues down the header rows in order.
        frmFontStyle.FontTypeID = 7
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableDesc2.Focus()
    End Sub


End Class
