' Provides a print-layout designer window for accounting vouchers. On load it sizes itself to the
' screen, fills the choice lists, and seeds the heading text from the voucher type and the company
' details. It then calls LoadConfigPrint and, on a first invoice open, the default header, footer
' and font routines. Most buttons open the shared frmFontStyle dialog modally with a numeric
' FontTypeID and this form's ModMasterCode, dispose it, and move focus to a nearby entry field.
' The footer-logo count handler caps the count at five and shows the path, size and position boxes
' for that many logos only, while the daily-message handler shows or hides its caption choice from
' a Y/N value. MasterType, tmpVchType and FirstTimeInvoiceOpen are only read here, so their values
' must be set before the form loads.
Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the defaults and company details are written before LoadConfigPrint, so
    ''' anything that routine writes to the same boxes replaces them, and the first-open defaults
    ''' run after both.
    ''' </summary>
    Private Sub frmAccStdPrintDesign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' Leaves 112 pixels of screen height unused and places the window 22 pixels down; with a
        ' ScreenHeight of 768 the form is 656 pixels high and spans the full screen width.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        ' The backdrop control sits at the form's origin; the blue is used for the top and bottom
        ' bands, and the pale lavender for the side band, background and form itself so they blend
        ' into one surface.
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        txtDailyMessageCaption.ListBox1.Items.Add("Line 1")
        txtDailyMessageCaption.ListBox1.Items.Add("Line 2")
        txtDailyMessageCaption.ListBox1.Items.Add("Both")
        txtDailyMessageCaption.TextBox1.Text = "Line 1"

        ' Two placement choices for the bill-by-bill detail, with "Party Level" as the starting
        ' value.
        txtBillByBillLevel.ListBox1.Items.Add("Party Level")
        txtBillByBillLevel.ListBox1.Items.Add("Below Grand Total")
        txtBillByBillLevel.TextBox1.Text = "Party Level"

        ' Only MasterType 105 gets the top-centre heading choices and the second tab set. For any
        ' other value both stay hidden, the heading is fixed to "Fixed Text", and no list entries
        ' are added, so the user cannot pick another mode.
        If Me.MasterType = 105 Then
            txtTopCenterHeading.Visible = True
            txtTopCenterHeading.ListBox1.Items.Add("Auto")
            txtTopCenterHeading.ListBox1.Items.Add("Invoice Heading")
            txtTopCenterHeading.ListBox1.Items.Add("None")
            txtTopCenterHeading.ListBox1.Items.Add("Fixed Text")
            txtTopCenterHeading.TextBox1.Text = "Auto"
            ' Both the text box and the list text are given "Auto", so the two start out agreeing.
            txtTopCenterHeading.ListBox1.Text = "Auto"
            ' The second tab set is tied to the same MasterType test, so it appears and disappears
            ' together with the heading choices.
            TabControl2.Visible = True
        Else
            txtTopCenterHeading.Visible = False
            txtTopCenterHeading.TextBox1.Text = "Fixed Text"
            txtTopCenterHeading.ListBox1.Text = "Fixed Text"
            TabControl2.Visible = False
        End If

        ' These are separate Ifs rather than ElseIf, but each tests a different code, so at most
        ' one matches. A tmpVchType outside these twelve values leaves txtFixedTax with whatever
        ' text it already had; for example, tmpVchType 19 gives "Payment Voucher".
        If tmpVchType = 14 Then txtFixedTax.TextBox1.Text = "Receipt Voucher"
        If tmpVchType = 19 Then txtFixedTax.TextBox1.Text = "Payment Voucher"
        If tmpVchType = 15 Then txtFixedTax.TextBox1.Text = "Conta Voucher"
        If tmpVchType = 16 Then txtFixedTax.TextBox1.Text = "Joural Voucher"
        If tmpVchType = 18 Then txtFixedTax.TextBox1.Text = "Credit Note Voucher"
        If tmpVchType = 17 Then txtFixedTax.TextBox1.Text = "Debit Note Voucher"
        If tmpVchType = 9 Then txtFixedTax.TextBox1.Text = "Sale Voucher"
        If tmpVchType = 2 Then txtFixedTax.TextBox1.Text = "Purchase Voucher"
        If tmpVchType = 10 Then txtFixedTax.TextBox1.Text = "Purchase Return Voucher"
        If tmpVchType = 3 Then txtFixedTax.TextBox1.Text = "Sale Return Voucher"
        If tmpVchType = 12 Then txtFixedTax.TextBox1.Text = "Sale Order Voucher"
        If tmpVchType = 13 Then txtFixedTax.TextBox1.Text = "Purchase Order Voucher"

        ' The company name and two address lines are copied unchanged.
        txtCompanyName.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.Name
        txtAdd1.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.Add1
        txtAdd2.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.Add2
        ' The contact line joins phone and fax with a comma, then adds " . Email : " and the
        ' email. An empty fax still leaves the comma, giving "Tel No. :<phone>, . Email :
        ' <email>".
        txtMobile.TextBox1.Text = "Tel No. :" & NewGlobalConstant.CompanyInfoIxdatix.TelNo & "," & NewGlobalConstant.CompanyInfoIxdatix.Fax & " . Email : " & NewGlobalConstant.CompanyInfoIxdatix.Email

        ' Runs after the defaults above, so any stored settings it applies to the same controls
        ' take precedence.
        LoadConfigPrint()

        ' On a first open, the default header and footer click handlers are called directly with
        ' this event's sender and arguments, followed by UpdateDefaultFont. Otherwise the loaded
        ' configuration stands as it is.
        If FirstTimeInvoiceOpen = True Then
            Call CmdDefHeader_Click(sender, e)
            Call CmdDefFooter_Click(sender, e)
            UpdateDefaultFont()
        End If

    End Sub

    ''' <summary>
    ''' Every font-style button below follows this pattern. FontTypeID tells frmFontStyle which
    ''' printed element to edit, ModMasterCode ties it to this layout, ShowDialog blocks until the
    ''' dialog closes, and Dispose frees it. Because frmFontStyle is used through its default form
    ''' instance, the next click gets a newly created dialog. Type 15 then puts focus on the second
    ''' footer terms box.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle15.Click
        With frmFontStyle
            .FontTypeID = 15
            ' Buttons for types 15 to 20 clear Master_AltM before opening the dialog; those for
            ' types 1 to 8, 21 and 22 leave it unchanged.
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterTerms2.Focus()
    End Sub

    ''' <summary>
    ''' Type 16, after which focus moves to the third footer terms box; types 17 to 19 continue
    ''' through the fourth to sixth boxes.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle16.Click
        With frmFontStyle
            .FontTypeID = 16
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterTerms3.Focus()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle17.Click
        With frmFontStyle
            .FontTypeID = 17
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterTerms4.Focus()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle18.Click
        With frmFontStyle
            .FontTypeID = 18
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterTerms5.Focus()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle19.Click
        With frmFontStyle
            .FontTypeID = 19
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterTerms6.Focus()
    End Sub

    ''' <summary>
    ''' Type 20 is followed by focus on the signatory check box rather than a terms box.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle20.Click
        With frmFontStyle
            .FontTypeID = 20
            Master_AltM = ""
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        CheckBoxSignatory.Focus()
    End Sub

    ''' <summary>
    ''' Types 21 and 22 follow the same steps without touching Master_AltM, then focus the second
    ''' signature line and the receiver box.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle21.Click
        With frmFontStyle
            .FontTypeID = 21
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtFooterSign2.Focus()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle22.Click
        With frmFontStyle
            .FontTypeID = 22
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtPrintReceiver.Focus()
    End Sub

    ''' <summary>
    ''' Closes the designer; nothing in this handler saves the current settings.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on each change to the logo count. A value whose Val exceeds 5 is rewritten as "5". The
    ''' branches then compare the raw text, so only the exact strings "0" to "5" change visibility;
    ''' text such as "", "02" or "abc" leaves the current layout untouched. For a count N, the path
    ''' box, browse button, and height, width, top and left boxes numbered 1 to N are shown and the
    ''' rest are hidden.
    ''' </summary>
    Private Sub KpTextBox111_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooterNoOfLogo.Text_Change

        ' Val reads the leading number, so "12" gives 12; the box then holds "5" and the "5"
        ' branch below shows all five groups.
        If Val(txtFooterNoOfLogo.TextBox1.Text) > 5 Then
            txtFooterNoOfLogo.TextBox1.Text = "5"
        End If

        ' A count of 0 hides every logo field, including the labels the groups share.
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
    ''' Opens the invoice copy-type dialog modally with this layout's ModMasterCode, disposes it,
    ''' then puts focus on the first font-style button.
    ''' </summary>
    Private Sub cmdCopyType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyType.Click
        With frmInvoiceCopyType
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        cmdFontStyle1.Focus()
    End Sub

    ''' <summary>
    ''' The comparison is exact and case-sensitive: "Y" shows the caption choice, "N" hides it, and
    ''' any other text, including "y", leaves its visibility as it was.
    ''' </summary>
    Private Sub KpTextBox109_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDailyMessage.Text_Change
        If txtDailyMessage.TextBox1.Text = "Y" Then
            txtDailyMessageCaption.Visible = True
        ElseIf txtDailyMessage.TextBox1.Text = "N" Then
            txtDailyMessageCaption.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Type 1, after which focus moves to the top logo left box; types 2 to 5 each move focus to
    ''' the following enable field.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle1.Click
        With frmFontStyle
            .FontTypeID = 1
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtTopLogoLeft.Focus()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle2.Click
        With frmFontStyle
            .FontTypeID = 2
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtEnableAdd1.Focus()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle3.Click
        With frmFontStyle
            .FontTypeID = 3
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtEnableAdd2.Focus()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle4.Click
        With frmFontStyle
            .FontTypeID = 4
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtEnableMobile.Focus()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle5.Click
        With frmFontStyle
            .FontTypeID = 5
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
        txtEnableStaturary.Focus()
    End Sub

    ''' <summary>
    ''' Types 6, 7 and 8 do not move focus explicitly after the dialog closes.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle6.Click
        With frmFontStyle
            .FontTypeID = 6
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle7.Click
        With frmFontStyle
            .FontTypeID = 7
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle8.Click
        With frmFontStyle
            .FontTypeID = 8
            .ModMasterCode = Me.ModMasterCode
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

End Class
