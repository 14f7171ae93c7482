' Event handlers of a form that show, hide and fill in its layout controls as values are typed
' into them. The footer logo count decides which rows of logo path, height, width, top and left
' controls are shown, along with their labels and the buttons Button13 to Button17. The Y/N fields
' show or hide their caption controls. Each item column width field shows its heading box, fills
' in a default heading and calls CalculateWidth after every change. The font style and copy type
' buttons hand FontTypeID and ModMasterCode to a modal dialog before showing it, dispose it once
' it closes and then move focus to the next field.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a branch by comparing the exact text with "0" to "5", after the cap below. Text that
    ''' is none of those strings, such as "", "-1", "2.5" or "03", matches no branch, so every logo
    ''' control keeps its current visibility. Because a control may be assigned more than once
    ''' within a branch, the last assignment in that branch decides its final visibility.
    ''' </summary>
    Private Sub KpTextBox111_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFooterNoOfLogo.Text_Change
        ' Val reads only the leading number, so "12abc" counts as 12 and becomes "5". The If chain
        ' below reads the text after this assignment, so typing 7 runs the five-logo branch in
        ' this same call.
        If Val(txtFooterNoOfLogo.TextBox1.Text) > 5 Then txtFooterNoOfLogo.TextBox1.Text = "5"

        ' With zero logos every control of the five logo rows is hidden, including the shared
        ' labels Label48, Label41, Label71 and Label70.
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

    ''' <summary>
    ''' Only the exact values "Y" and "N" change the caption's visibility. Any other text, including
    ''' an empty box part-way through typing, leaves the caption as it was.
    ''' </summary>
    Private Sub KpTextBox109_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDailyMessage.Text_Change
        If txtDailyMessage.TextBox1.Text = "Y" Then
            txtDailyMessageCaption.Visible = True
        ElseIf txtDailyMessage.TextBox1.Text = "N" Then
            txtDailyMessageCaption.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The watermark box and cmdFontStyle9 are shown and hidden together, by the same exact "Y"/"N"
    ''' rule as the daily message. Any other text changes neither.
    ''' </summary>
    Private Sub KpTextBox92_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWaterMark.Text_Change
        If txtWaterMark.TextBox1.Text = "Y" Then
            txtPrintWaterMarkup.Visible = True
            cmdFontStyle9.Visible = True
        ElseIf txtWaterMark.TextBox1.Text = "N" Then
            txtPrintWaterMarkup.Visible = False
            cmdFontStyle9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' ModMasterCode is copied to the dialog before ShowDialog, so it is in place while the dialog
    ''' is open. ShowDialog blocks until the dialog closes; only then is the dialog disposed and
    ''' focus moved to cmdFontStyle1.
    ''' </summary>
    Private Sub cmdCopyType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyType.Click
        frmInvoiceCopyType.ModMasterCode = ModMasterCode
        frmInvoiceCopyType.ShowDialog(Me)
        frmInvoiceCopyType.Dispose()
        cmdFontStyle1.Focus()
    End Sub

    ''' <summary>
    ''' Each font style button sets its own FontTypeID (here 2) and the current ModMasterCode on
    ''' frmFontStyle before the modal ShowDialog call. After the dialog closes it is disposed,
    ''' getTexMaxLength is called, and focus moves to the field after the button, here
    ''' txtEnableAdd1. The Handles clause, not the handler name, decides which button runs this
    ''' code.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle2.Click
        frmFontStyle.FontTypeID = 2
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableAdd1.Focus()
    End Sub

    ''' <summary>
    ''' Same sequence with FontTypeID 3; focus then moves to txtEnableAdd2.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle3.Click
        frmFontStyle.FontTypeID = 3
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableAdd2.Focus()
    End Sub

    ''' <summary>
    ''' FontTypeID 4, with focus going to txtEnableMobile after getTexMaxLength.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle4.Click
        frmFontStyle.FontTypeID = 4
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableMobile.Focus()
    End Sub

    ''' <summary>
    ''' FontTypeID 5; focus then moves to txtEnableStaturary.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle5.Click
        frmFontStyle.FontTypeID = 5
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableStaturary.Focus()
    End Sub

    ''' <summary>
    ''' FontTypeID 6, followed by focus on txtEnableDesc1.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle6.Click
        frmFontStyle.FontTypeID = 6
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableDesc1.Focus()
    End Sub

    ''' <summary>
    ''' FontTypeID 7, followed by focus on txtEnableDesc2.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle7.Click
        frmFontStyle.FontTypeID = 7
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtEnableDesc2.Focus()
    End Sub

    ''' <summary>
    ''' FontTypeID 8 follows the same steps, except that getTexMaxLength is not called after the
    ''' dialog closes; focus goes straight to txtTransport.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle8.Click
        frmFontStyle.FontTypeID = 8
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtTransport.Focus()
    End Sub

    Private Sub txtSrno_QueryAccessibilityHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles txtSrno.QueryAccessibilityHelp

    End Sub

    ''' <summary>
    ''' A positive value shows the caption box and writes the heading "S. N." only when the box is
    ''' empty, so a heading the user typed is kept. A value of 0 hides the caption and writes 0
    ''' back; Val also returns 0 for empty or non-numeric text such as "abc". A negative value such
    ''' as "-2" matches neither test, so the caption and the text are left as they are.
    ''' </summary>
    Private Sub txtSrno_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSrno.Text_Change
        If Val(txtSrno.TextBox1.Text) > 0 Then
            txtSrnoCaption.Visible = True
            If txtSrnoCaption.TextBox1.Text = "" Then txtSrnoCaption.TextBox1.Text = "S. N."
        ElseIf Val(txtSrno.TextBox1.Text) = 0 Then
            txtSrnoCaption.Visible = False
            ' The Integer 0 becomes the text "0" on assignment, so the box shows a zero instead of
            ' empty or non-numeric text.
            txtSrno.TextBox1.Text = 0
        End If

        ' CalculateWidth runs after both branches, and also for a negative value that changed
        ' nothing above.
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Unlike the serial number handler, this one uses Else, so any value that is not positive, for
    ''' example "-3" or "", hides the print name box and resets the text to 0. A positive value
    ''' shows the box and supplies "Description of Item" only if the box is blank. CalculateWidth is
    ''' called in every case.
    ''' </summary>
    Private Sub txtPrintName_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintName.Text_Change
        If Val(txtPrintName.TextBox1.Text) > 0 Then
            txtItmPrintName.Visible = True
            If txtItmPrintName.TextBox1.Text = "" Then txtItmPrintName.TextBox1.Text = "Description of Item"
        Else
            txtItmPrintName.Visible = False
            txtPrintName.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' For the item name column, a value above zero shows txtItemName with the default "Item Name".
    ''' Zero, negative or non-numeric input hides it and sets the field to 0, and CalculateWidth
    ''' then runs.
    ''' </summary>
    Private Sub KpTextBox38_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmNameChr.Text_Change
        If Val(txtItmNameChr.TextBox1.Text) > 0 Then
            txtItemName.Visible = True
            If txtItemName.TextBox1.Text = "" Then txtItemName.TextBox1.Text = "Item Name"
        Else
            txtItemName.Visible = False
            txtItmNameChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Same show, default and reset pattern for txtItemAlias, with default heading "Item Alias".
    ''' </summary>
    Private Sub KpTextBox34_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmAliasChr.Text_Change
        If Val(txtItmAliasChr.TextBox1.Text) > 0 Then
            txtItemAlias.Visible = True
            If txtItemAlias.TextBox1.Text = "" Then txtItemAlias.TextBox1.Text = "Item Alias"
        Else
            txtItemAlias.Visible = False
            txtItmAliasChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' HSN/SAC column: "8" shows txtItemHSNCode and fills in "HSN/SAC" if the box is blank, while
    ''' "0" hides it.
    ''' </summary>
    Private Sub KpTextBox30_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmHSNChr.Text_Change
        If Val(txtItmHSNChr.TextBox1.Text) > 0 Then
            txtItemHSNCode.Visible = True
            If txtItemHSNCode.TextBox1.Text = "" Then txtItemHSNCode.TextBox1.Text = "HSN/SAC"
        Else
            txtItemHSNCode.Visible = False
            txtItmHSNChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtSubCommCode column, same pattern; the default heading "Sub Comm" is written only into an
    ''' empty box.
    ''' </summary>
    Private Sub KpTextBox26_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubCommChr.Text_Change
        If Val(txtSubCommChr.TextBox1.Text) > 0 Then
            txtSubCommCode.Visible = True
            If txtSubCommCode.TextBox1.Text = "" Then txtSubCommCode.TextBox1.Text = "Sub Comm"
        Else
            txtSubCommCode.Visible = False
            txtSubCommChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemTaxRate column, with default heading "Item Tax Rate"; a non-positive value resets the
    ''' field to 0.
    ''' </summary>
    Private Sub KpTextBox22_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmTaxRateChr.Text_Change
        If Val(txtItmTaxRateChr.TextBox1.Text) > 0 Then
            txtItemTaxRate.Visible = True
            If txtItemTaxRate.TextBox1.Text = "" Then txtItemTaxRate.TextBox1.Text = "Item Tax Rate"
        Else
            txtItemTaxRate.Visible = False
            txtItmTaxRateChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemAddField column, with default heading "Additional Field".
    ''' </summary>
    Private Sub KpTextBox18_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmAddfldchr.Text_Change
        If Val(txtItmAddfldchr.TextBox1.Text) > 0 Then
            txtItemAddField.Visible = True
            If txtItemAddField.TextBox1.Text = "" Then txtItemAddField.TextBox1.Text = "Additional Field"
        Else
            txtItemAddField.Visible = False
            txtItmAddfldchr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtOptionalFld1 column, with default heading "Item Opt. Field 1".
    ''' </summary>
    Private Sub KpTextBox14_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmOpt1Chr.Text_Change
        If Val(txtItmOpt1Chr.TextBox1.Text) > 0 Then
            txtOptionalFld1.Visible = True
            If txtOptionalFld1.TextBox1.Text = "" Then txtOptionalFld1.TextBox1.Text = "Item Opt. Field 1"
        Else
            txtOptionalFld1.Visible = False
            txtItmOpt1Chr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtOptionalFld2 column, with default heading "Item Opt. Field 2".
    ''' </summary>
    Private Sub KpTextBox66_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmOpt2Chr.Text_Change
        If Val(txtItmOpt2Chr.TextBox1.Text) > 0 Then
            txtOptionalFld2.Visible = True
            If txtOptionalFld2.TextBox1.Text = "" Then txtOptionalFld2.TextBox1.Text = "Item Opt. Field 2"
        Else
            txtOptionalFld2.Visible = False
            txtItmOpt2Chr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Quantity column: a value such as "1.5" counts as positive for Val and shows txtItemQty with
    ''' the heading "Quantity".
    ''' </summary>
    Private Sub KpTextBox44_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmQtyChr.Text_Change
        If Val(txtItmQtyChr.TextBox1.Text) > 0 Then
            txtItemQty.Visible = True
            If txtItemQty.TextBox1.Text = "" Then txtItemQty.TextBox1.Text = "Quantity"
        Else
            txtItemQty.Visible = False
            txtItmQtyChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemUnit column, with default heading "Unit"; zero or negative input hides it and writes
    ''' 0 back.
    ''' </summary>
    Private Sub KpTextBox40_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmUnitChr.Text_Change
        If Val(txtItmUnitChr.TextBox1.Text) > 0 Then
            txtItemUnit.Visible = True
            If txtItemUnit.TextBox1.Text = "" Then txtItemUnit.TextBox1.Text = "Unit"
        Else
            txtItemUnit.Visible = False
            txtItmUnitChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemAltQty column, with default heading "Alt. Qty.".
    ''' </summary>
    Private Sub KpTextBox36_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQtyChr.Text_Change
        If Val(txtAltQtyChr.TextBox1.Text) > 0 Then
            txtItemAltQty.Visible = True
            If txtItemAltQty.TextBox1.Text = "" Then txtItemAltQty.TextBox1.Text = "Alt. Qty."
        Else
            txtItemAltQty.Visible = False
            txtAltQtyChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemAltUnit column, with default heading "Alt. Unit".
    ''' </summary>
    Private Sub KpTextBox32_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltUnitChr.Text_Change
        If Val(txtAltUnitChr.TextBox1.Text) > 0 Then
            txtItemAltUnit.Visible = True
            If txtItemAltUnit.TextBox1.Text = "" Then txtItemAltUnit.TextBox1.Text = "Alt. Unit"
        Else
            txtItemAltUnit.Visible = False
            txtAltUnitChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemAltQtyPrice column, with default heading "Alt. Qty. Price".
    ''' </summary>
    Private Sub KpTextBox28_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQtyPriceChr.Text_Change
        If Val(txtAltQtyPriceChr.TextBox1.Text) > 0 Then
            txtItemAltQtyPrice.Visible = True
            If txtItemAltQtyPrice.TextBox1.Text = "" Then txtItemAltQtyPrice.TextBox1.Text = "Alt. Qty. Price"
        Else
            txtItemAltQtyPrice.Visible = False
            txtAltQtyPriceChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemSubQty column, with default heading "Sub Qty.".
    ''' </summary>
    Private Sub KpTextBox24_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmSubChr.Text_Change
        If Val(txtItmSubChr.TextBox1.Text) > 0 Then
            txtItemSubQty.Visible = True
            If txtItemSubQty.TextBox1.Text = "" Then txtItemSubQty.TextBox1.Text = "Sub Qty."
        Else
            txtItemSubQty.Visible = False
            txtItmSubChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemSubUnit column, with default heading "Sub Unit".
    ''' </summary>
    Private Sub KpTextBox20_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmSubUnitChr.Text_Change
        If Val(txtItmSubUnitChr.TextBox1.Text) > 0 Then
            txtItemSubUnit.Visible = True
            If txtItemSubUnit.TextBox1.Text = "" Then txtItemSubUnit.TextBox1.Text = "Sub Unit"
        Else
            txtItemSubUnit.Visible = False
            txtItmSubUnitChr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

    ''' <summary>
    ''' txtItemConFactor1 column, with default heading "Convertion Factor 1"; as in the other column
    ''' handlers, CalculateWidth runs after the visibility and text are settled.
    ''' </summary>
    Private Sub KpTextBox16_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmConFac1Chr.Text_Change
        If Val(txtItmConFac1Chr.TextBox1.Text) > 0 Then
            txtItemConFactor1.Visible = True
            If txtItemConFactor1.TextBox1.Text = "" Then txtItemConFactor1.TextBox1.Text = "Convertion Factor 1"
        Else
            txtItemConFactor1.Visible = False
            txtItmConFac1Chr.TextBox1.Text = 0
        End If

        CalculateWidth()
    End Sub

End Class
