' Saves the settlement-method options entered on this form into two global configuration
' structures, and shows or hides the detail fields for the cash row and the first card row. On
' save, if cash-credit is enabled and any of a set of methods is enabled, the two window-display
' fields are first forced to "Y" on the form itself, before anything is read from them. Every
' setting is then written twice with the same values: flags through MasterYesNo2TrueFalse,
' captions as raw text, and account names through C_MS.MasterName2Code. The first copy goes into
' MasterStuctures.udtConfigEnableSett and the second into
' NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle, and the form closes only after the
' second copy is complete. The two Text_Change handlers tie each row's account, change, caption
' and narration fields to whether that row's enable field reads exactly "Y".
Imports GALRAZO

Partial Public Class frmConfigSettlement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the form into both settings structures in a fixed order: it normalises the two window
    ''' flags, fills MasterStuctures, fills NewGlobalConstant, and then closes the form. Fields are
    ''' read whether they are visible or not, so a row hidden by a Text_Change handler still saves
    ''' its account, caption and flags. If a new setting is added, it must be written in both
    ''' blocks, or the two structures will disagree.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        '----------------------------------------------------------------
        If txtCashCreditEnable.TextBox1.Text = "Y" Then

            ' These three tests only ever raise the two window fields to "Y". They never lower
            ' them, so with cash-credit off, or with no listed method enabled, the user's own
            ' values stand. Example: cash-credit "Y" with only txtEnableCheque "Y" fails here and
            ' at the next test, then matches at the third test, and both window fields become "Y".
            If txtCashEnable.TextBox1.Text = "Y" Or txtEnableCard1.TextBox1.Text = "Y" Or txtEnableCard2.TextBox1.Text = "Y" Or txtEnableCard3.TextBox1.Text = "Y" Then
                txtShowCashWindow.TextBox1.Text = "Y"
                txtShowCreditWindow.TextBox1.Text = "Y"
            End If
            ' Second group of triggers, cards 4 to 7. Any one of them reading "Y" forces both
            ' windows on, exactly as the first group does.
            If txtEnableCard4.TextBox1.Text = "Y" Or txtEnableCard5.TextBox1.Text = "Y" Or txtEnableCard6.TextBox1.Text = "Y" Or txtEnableCard7.TextBox1.Text = "Y" Then
                txtShowCashWindow.TextBox1.Text = "Y"
                txtShowCreditWindow.TextBox1.Text = "Y"
            End If
            ' The last group mixes cheque and the party-account option with card 8 and card 9.
            ' txtEnableCard10 appears in none of the three groups, so enabling only card 10 does
            ' not force the windows on.
            If txtEnableCard8.TextBox1.Text = "Y" Or txtEnableCard9.TextBox1.Text = "Y" Or txtEnableCheque.TextBox1.Text = "Y" Or txtSettlePartyAccount.TextBox1.Text = "Y" Then
                txtShowCashWindow.TextBox1.Text = "Y"
                txtShowCreditWindow.TextBox1.Text = "Y"
            End If

        End If
        '----------------------------------------------------------------

        MasterStuctures.udtConfigEnableSett.EnableShowCashSettlement = MasterYesNo2TrueFalse(txtShowCashWindow.TextBox1.Text)
        ' This read depends on the forcing block above having already written "Y" into the text
        ' boxes. If that block were moved below these reads, the forced values would only show on
        ' the form and would never reach the structures.
        MasterStuctures.udtConfigEnableSett.EnableShowCreditSettlement = MasterYesNo2TrueFalse(txtShowCreditWindow.TextBox1.Text)

        ' The per-method enable flags come next: cash, cards 1 to 10, and further down cheque.
        ' Each flag is converted from the text box's current text at the moment Save is pressed.
        MasterStuctures.udtConfigEnableSett.EnableCash = MasterYesNo2TrueFalse(txtCashEnable.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard1 = MasterYesNo2TrueFalse(txtEnableCard1.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard2 = MasterYesNo2TrueFalse(txtEnableCard2.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard3 = MasterYesNo2TrueFalse(txtEnableCard3.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard4 = MasterYesNo2TrueFalse(txtEnableCard4.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard5 = MasterYesNo2TrueFalse(txtEnableCard5.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard6 = MasterYesNo2TrueFalse(txtEnableCard6.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard7 = MasterYesNo2TrueFalse(txtEnableCard7.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard8 = MasterYesNo2TrueFalse(txtEnableCard8.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard9 = MasterYesNo2TrueFalse(txtEnableCard9.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableCard10 = MasterYesNo2TrueFalse(txtEnableCard10.TextBox1.Text)

        ' Narration flags follow the same card numbering. Note that the narration text boxes are
        ' named txtEnableNarr1 to txtEnableNarr10, without the word Card.
        MasterStuctures.udtConfigEnableSett.EnableNarrCash = MasterYesNo2TrueFalse(txtEnableNarrCash.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard1 = MasterYesNo2TrueFalse(txtEnableNarr1.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard2 = MasterYesNo2TrueFalse(txtEnableNarr2.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard3 = MasterYesNo2TrueFalse(txtEnableNarr3.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard4 = MasterYesNo2TrueFalse(txtEnableNarr4.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard5 = MasterYesNo2TrueFalse(txtEnableNarr5.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard6 = MasterYesNo2TrueFalse(txtEnableNarr6.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard7 = MasterYesNo2TrueFalse(txtEnableNarr7.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard8 = MasterYesNo2TrueFalse(txtEnableNarr8.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard9 = MasterYesNo2TrueFalse(txtEnableNarr9.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.EnableNarrCard10 = MasterYesNo2TrueFalse(txtEnableNarr10.TextBox1.Text)

        MasterStuctures.udtConfigEnableSett.EnableNarrCheque = MasterYesNo2TrueFalse(txtEnableNarrCheque.TextBox1.Text)
        ' The cheque enable flag feeds the third forcing test above, through the same text box.
        ' That test has already run on the form text by this point, so the value written here does
        ' not affect it.
        MasterStuctures.udtConfigEnableSett.EnableCheque = MasterYesNo2TrueFalse(txtEnableCheque.TextBox1.Text)

        ' The cash-credit flag is stored as entered. The flag only gates the forcing of the two
        ' window fields; it is never changed by this method.
        MasterStuctures.udtConfigEnableSett.EnableCashCredit = MasterYesNo2TrueFalse(txtCashCreditEnable.TextBox1.Text)

        ' The change-in-voucher flags cover cash, cards 1 to 10 and cheque, which is the same set
        ' as the enable flags.
        MasterStuctures.udtConfigEnableSett.ChangeInVchCash = MasterYesNo2TrueFalse(txtChngCash.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard1 = MasterYesNo2TrueFalse(txtChngCard1.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard2 = MasterYesNo2TrueFalse(txtChngCard2.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard3 = MasterYesNo2TrueFalse(txtChngCard3.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard4 = MasterYesNo2TrueFalse(txtChngCard4.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard5 = MasterYesNo2TrueFalse(txtChngCard5.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard6 = MasterYesNo2TrueFalse(txtChngCard6.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard7 = MasterYesNo2TrueFalse(txtChngCard7.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard8 = MasterYesNo2TrueFalse(txtChngCard8.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard9 = MasterYesNo2TrueFalse(txtChngCard9.TextBox1.Text)
        MasterStuctures.udtConfigEnableSett.ChangeInVchCard10 = MasterYesNo2TrueFalse(txtChngCard10.TextBox1.Text)

        MasterStuctures.udtConfigEnableSett.ChangeInVchCheque = MasterYesNo2TrueFalse(txtChngCheque.TextBox1.Text)


        ' Captions are stored verbatim, with no conversion. An empty text box therefore stores an
        ' empty caption.
        MasterStuctures.udtConfigEnableSett.CaptionCash = txtCaptionCash.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard1 = txtCaptionCard1.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard2 = txtCaptionCard2.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard3 = txtCaptionCard3.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard4 = txtCaptionCard4.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard5 = txtCaptionCard5.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard6 = txtCaptionCard6.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard7 = txtCaptionCard7.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard8 = txtCaptionCard8.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard9 = txtCaptionCard9.TextBox1.Text
        MasterStuctures.udtConfigEnableSett.CaptionCard10 = txtCaptionCard10.TextBox1.Text

        MasterStuctures.udtConfigEnableSett.CaptionCheque = txtCaptionCheque.TextBox1.Text

        ' Each account field holds a name, which is resolved to a code by C_MS.MasterName2Code
        ' with the arguments 2 and 0. Only cash, cards 1 to 9 and cheque have their own account
        ' box here.
        MasterStuctures.udtConfigEnableSett.AccountCash = C_MS.MasterName2Code(txtAccCash.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard1 = C_MS.MasterName2Code(txtAccCard1.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard2 = C_MS.MasterName2Code(txtAccCard2.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard3 = C_MS.MasterName2Code(txtAccCard3.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard4 = C_MS.MasterName2Code(txtAccCard4.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard5 = C_MS.MasterName2Code(txtAccCard5.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard6 = C_MS.MasterName2Code(txtAccCard6.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard7 = C_MS.MasterName2Code(txtAccCard7.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard8 = C_MS.MasterName2Code(txtAccCard8.TextBox1.Text, 2, 0)
        MasterStuctures.udtConfigEnableSett.AccountCard9 = C_MS.MasterName2Code(txtAccCard9.TextBox1.Text, 2, 0)

        MasterStuctures.udtConfigEnableSett.AccountCheque = C_MS.MasterName2Code(txtAccCheque.TextBox1.Text, 2, 0)
        ' The cash-credit account is read from txtSpcCashAccount. This line must run before the
        ' next line, which copies the result into AccountCard10.
        MasterStuctures.udtConfigEnableSett.AccountCashCredit = C_MS.MasterName2Code(txtSpcCashAccount.TextBox1.Text, 2, 0)

        ' Card 10's account comes from the cash-credit account, not from a text box of its own. If
        ' this line were placed above the previous one, it would copy whatever AccountCashCredit
        ' held before this save.
        MasterStuctures.udtConfigEnableSett.AccountCard10 = MasterStuctures.udtConfigEnableSett.AccountCashCredit

        ' The party-account flag is the last field of the first structure. It comes from the same
        ' text box that the third forcing test reads.
        MasterStuctures.udtConfigEnableSett.EnableSettlementPartyAccount = MasterYesNo2TrueFalse(txtSettlePartyAccount.TextBox1.Text)


        ' The second structure is filled field for field with the same sources and conversions as
        ' the first. The only difference is that the conversion functions are called a second time
        ' for each value.
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableShowCashSettlement = MasterYesNo2TrueFalse(txtShowCashWindow.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableShowCreditSettlement = MasterYesNo2TrueFalse(txtShowCreditWindow.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCash = MasterYesNo2TrueFalse(txtCashEnable.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard1 = MasterYesNo2TrueFalse(txtEnableCard1.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard2 = MasterYesNo2TrueFalse(txtEnableCard2.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard3 = MasterYesNo2TrueFalse(txtEnableCard3.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard4 = MasterYesNo2TrueFalse(txtEnableCard4.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard5 = MasterYesNo2TrueFalse(txtEnableCard5.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard6 = MasterYesNo2TrueFalse(txtEnableCard6.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard7 = MasterYesNo2TrueFalse(txtEnableCard7.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard8 = MasterYesNo2TrueFalse(txtEnableCard8.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard9 = MasterYesNo2TrueFalse(txtEnableCard9.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCard10 = MasterYesNo2TrueFalse(txtEnableCard10.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCash = MasterYesNo2TrueFalse(txtEnableNarrCash.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard1 = MasterYesNo2TrueFalse(txtEnableNarr1.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard2 = MasterYesNo2TrueFalse(txtEnableNarr2.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard3 = MasterYesNo2TrueFalse(txtEnableNarr3.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard4 = MasterYesNo2TrueFalse(txtEnableNarr4.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard5 = MasterYesNo2TrueFalse(txtEnableNarr5.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard6 = MasterYesNo2TrueFalse(txtEnableNarr6.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard7 = MasterYesNo2TrueFalse(txtEnableNarr7.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard8 = MasterYesNo2TrueFalse(txtEnableNarr8.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard9 = MasterYesNo2TrueFalse(txtEnableNarr9.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard10 = MasterYesNo2TrueFalse(txtEnableNarr10.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCheque = MasterYesNo2TrueFalse(txtEnableNarrCheque.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCheque = MasterYesNo2TrueFalse(txtEnableCheque.TextBox1.Text)

        ' The cash-credit flag for the second structure comes from the same text box as in the
        ' first, so the two copies match.
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableCashCredit = MasterYesNo2TrueFalse(txtCashCreditEnable.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCash = MasterYesNo2TrueFalse(txtChngCash.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard1 = MasterYesNo2TrueFalse(txtChngCard1.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard2 = MasterYesNo2TrueFalse(txtChngCard2.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard3 = MasterYesNo2TrueFalse(txtChngCard3.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard4 = MasterYesNo2TrueFalse(txtChngCard4.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard5 = MasterYesNo2TrueFalse(txtChngCard5.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard6 = MasterYesNo2TrueFalse(txtChngCard6.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard7 = MasterYesNo2TrueFalse(txtChngCard7.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard8 = MasterYesNo2TrueFalse(txtChngCard8.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard9 = MasterYesNo2TrueFalse(txtChngCard9.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard10 = MasterYesNo2TrueFalse(txtChngCard10.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCheque = MasterYesNo2TrueFalse(txtChngCheque.TextBox1.Text)


        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCash = txtCaptionCash.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard1 = txtCaptionCard1.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard2 = txtCaptionCard2.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard3 = txtCaptionCard3.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard4 = txtCaptionCard4.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard5 = txtCaptionCard5.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard6 = txtCaptionCard6.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard7 = txtCaptionCard7.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard8 = txtCaptionCard8.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard9 = txtCaptionCard9.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCard10 = txtCaptionCard10.TextBox1.Text

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.CaptionCheque = txtCaptionCheque.TextBox1.Text

        ' The account names are resolved again here through C_MS.MasterName2Code rather than
        ' copied from the first structure. Both copies match only if that lookup gives the same
        ' code on both calls.
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCash = C_MS.MasterName2Code(txtAccCash.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard1 = C_MS.MasterName2Code(txtAccCard1.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard2 = C_MS.MasterName2Code(txtAccCard2.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard3 = C_MS.MasterName2Code(txtAccCard3.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard4 = C_MS.MasterName2Code(txtAccCard4.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard5 = C_MS.MasterName2Code(txtAccCard5.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard6 = C_MS.MasterName2Code(txtAccCard6.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard7 = C_MS.MasterName2Code(txtAccCard7.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard8 = C_MS.MasterName2Code(txtAccCard8.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard9 = C_MS.MasterName2Code(txtAccCard9.TextBox1.Text, 2, 0)

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCheque = C_MS.MasterName2Code(txtAccCheque.TextBox1.Text, 2, 0)
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCashCredit = C_MS.MasterName2Code(txtSpcCashAccount.TextBox1.Text, 2, 0)
        ' As in the first structure, card 10 takes the cash-credit account code assigned on the
        ' line above.
        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard10 = NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCashCredit

        NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.EnableSettlementPartyAccount = MasterYesNo2TrueFalse(txtSettlePartyAccount.TextBox1.Text)
        ' Closing comes last, so the form stays open until both structures hold every value.
        ' Nothing in this method checks the entries or cancels the save.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires whenever the cash enable field's text changes. The handler keeps the four cash detail
    ''' fields' visibility in step with it.
    ''' </summary>
    Private Sub txtCashEnable_Text_Change(sender As Object, e As EventArgs) Handles txtCashEnable.Text_Change
        ' Only the exact text "Y" shows the fields. Any other text, including an empty string,
        ' hides all four.
        If txtCashEnable.TextBox1.Text = "Y" Then
            txtAccCash.Visible = True
            txtChngCash.Visible = True
            txtCaptionCash.Visible = True
            txtEnableNarrCash.Visible = True
        Else
            ' Hiding does not clear the fields' text. cmdSave_Click still stores the cash account,
            ' change flag, caption and narration flag from these hidden fields.
            txtAccCash.Visible = False
            txtChngCash.Visible = False
            txtCaptionCash.Visible = False
            txtEnableNarrCash.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the cash handler, applied to card 1's four detail fields, which are driven by
    ''' txtEnableCard1.
    ''' </summary>
    Private Sub txtEnableCard1_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard1.Text_Change
        ' An exact "Y" shows the account, change, caption and narration fields for card 1; any
        ' other text hides them, and their values are left in place.
        If txtEnableCard1.TextBox1.Text = "Y" Then
            txtAccCard1.Visible = True
            txtChngCard1.Visible = True
            txtCaptionCard1.Visible = True
            txtEnableNarr1.Visible = True
        Else
            txtAccCard1.Visible = False
            txtChngCard1.Visible = False
            txtCaptionCard1.Visible = False
            txtEnableNarr1.Visible = False
        End If
    End Sub

End Class
